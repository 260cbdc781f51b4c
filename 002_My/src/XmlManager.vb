' Exports selected transactions to an XML file and imports a chosen XML file back. The database
' builds the XML through EST_ExportujXML and consumes it through EST_ImportujXML. Both directions
' open their file dialogs in a folder read from the configuration table under the key
' "Export\Import do XML". The main window supplies the rok value passed to the import.
Imports System.IO
Imports System.Data.SqlClient

Public Class XmlManager
    Private MainAppWin As WinSigmaEST
    Private ops As SaveFileDialog
    Private opo As OpenFileDialog
    Private path As String
    Private fileName As String
    Private KonfiguracjaTableAdapter As DataSetWspolneTableAdapters.TKonfiguracjaTableAdapter
    Private table As DataSetWspolne.TKonfiguracjaDataTable



    Sub New(ByVal iSigmaEst As WinSigmaEST)
        MainAppWin = iSigmaEst
    End Sub
    ''' <summary>
    ''' The text returned by the database function is written unchanged to the file the user picks,
    ''' and cancelling the dialog writes nothing. The suggested name is Dokumenty_ followed by the
    ''' current time as yyyyMMdd_HHmmss.
    ''' </summary>
    Public Function SaveXml(ByVal iListOfId As String) As String
        fileName = "Dokumenty_" & DateTime.Now.ToString("yyyyMMdd_HHmmss")
        Dim Text As String
        Try
            Dim sqlCn As SqlConnection = GetSqlConnection()
            Try
                Dim sqlQ As String = "select dbo.EST_ExportujXML(@iListOfId) as miesiac"
                Dim sqlCm As SqlCommand = New SqlCommand(sqlQ, sqlCn)

                sqlCm.Parameters.Add("@iListOfId", SqlDbType.VarChar).Value = iListOfId
                Text = CStr(sqlCm.ExecuteScalar())
                path = LoadPathToSaveXML()
                ops = New SaveFileDialog
                ops.FileName = Me.fileName
                ops.Filter = "Plik XML|*.xml"
                If Not (path = "" Or path Is Nothing) Then
                    ops.InitialDirectory = path
                End If
                If ops.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    File.WriteAllText(ops.FileName, Text)
                    MsgBox("Wykonano Export transakcji do XML", MsgBoxStyle.OkOnly, TITLE)
                End If

            Catch one As Exception
                MsgBox(one.Message, MsgBoxStyle.OkOnly, TITLE)
            End Try
        Catch two As Exception
            ExceptionHandling(two)
        End Try

    End Function
    ''' <summary>
    ''' The procedure runs even when the user cancels or picks an empty file, in which case it
    ''' receives DBNull. The confirmation appears only when text was read. The result is the
    ''' rows-affected count from ExecuteNonQuery as a string, or Nothing when an error was caught.
    ''' </summary>
    Public Function LoadXml() As String
        Dim result As String
        Try
            Dim sqlCn As SqlConnection = GetSqlConnection()
            Try
                Dim sqlQ As String = "exec EST_ImportujXML @iListOfId,@rok "
                Dim sqlCm As SqlCommand = New SqlCommand(sqlQ, sqlCn)
                Dim Text As String = GetXmlFile()
                sqlCm.Parameters.Add("@iListOfId", SqlDbType.VarChar).Value = IIf(String.IsNullOrEmpty(Text), DBNull.Value, Text)
                sqlCm.Parameters.Add("@rok", SqlDbType.Int).Value = MainAppWin.GetBalancePeriod()
                result = CStr(sqlCm.ExecuteNonQuery())
                If Not (String.IsNullOrEmpty(Text)) Then
                    MsgBox("Wykonano Import transakcji z XML", MsgBoxStyle.OkOnly, TITLE)
                End If

            Catch one As Exception
                MsgBox(one.Message, MsgBoxStyle.OkOnly, TITLE)
            End Try
        Catch two As Exception
            ExceptionHandling(two)
        End Try
        Return result
    End Function
    Private Function GetXmlFile() As String
        path = LoadPathToSaveXML()
        opo = New OpenFileDialog
        opo.InitialDirectory = path
        opo.Filter = "Plik XML|*.xml"
        Dim text As String = ""
        If (opo.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            text = File.ReadAllText(opo.FileName)
        End If
        Return text

    End Function
    ''' <summary>
    ''' Loads the whole configuration table and returns the second column of the row keyed
    ''' "Export\Import do XML". With no such row, the function returns Nothing, and SaveXml then
    ''' leaves the dialog's initial folder unset.
    ''' </summary>
    Private Function LoadPathToSaveXML() As String

        KonfiguracjaTableAdapter = New DataSetWspolneTableAdapters.TKonfiguracjaTableAdapter()
        KonfiguracjaTableAdapter.Connection = GetSqlConnection()
        table = New DataSetWspolne.TKonfiguracjaDataTable
        KonfiguracjaTableAdapter.Fill(table)
        If (table.Count > 0 And table.FindByklucz("Export\Import do XML") IsNot Nothing) Then
            Return table.FindByklucz("Export\Import do XML").Item(1).ToString()
        End If

    End Function

End Class
