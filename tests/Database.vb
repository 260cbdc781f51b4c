Imports System.Data.SqlClient

''' <summary>
''' Joins the tests to the database as the program does at start: the one entry of winsrtcnf.xml
''' through SigmaEST, against the SQL Server stand-in that stubs/start-services.sh starts.
''' </summary>
Public Module Database
    Private Connected As Boolean

    ''' <summary>The balance year the tests work in, created on the first connection.</summary>
    Public Const TestYear As Integer = 2031

    Public Sub Connect()
        If Connected Then Return
        Dim form As New frmDataBaseConnection(Nothing)
        SigmaEST.SetChoosedDataBaseConnection(form.DictionaryOfDataBaseConnections.Values.First)
        Connected = True
        If CInt(Scalar("Select count(*) From TOkresyBilansowe Where rok = @p0", TestYear)) = 0 Then
            Scalar("Exec EST_UtworzOkresBilansowy @p0, 1", TestYear)
        End If
    End Sub

    ''' <summary>
    ''' The main window after the program's start: the login of the seeded user and the test year
    ''' chosen in frmOkresBilansowy.
    ''' </summary>
    Public Function MainWindow() As WinSigmaEST
        Connect()
        Dim main As WinSigmaEST = Global.My.MyProject.Forms.WinSigmaEST
        If main.MdiChildren.OfType(Of frmAplikacja).Any Then Return main
        main.Show()
        Dim login As frmLogin = main.MdiChildren.OfType(Of frmLogin).Single
        login.txtLogin.Text = "admin"
        login.txtPassword.Text = "admin"
        Ui.OnForm(Of frmOkresBilansowy)(Sub(f)
                                            f.cmbBalancePeriods.SelectedValue = TestYear
                                            f.btSet.PerformClick()
                                        End Sub)
        login.btOK.PerformClick()
        Return main
    End Function

    ''' <summary>Adds an asset of the year (the test year unless given) through frmSrodkiTrwaleSzczegoly and returns its id.</summary>
    Public Function AddAsset(ByVal klrst As String, ByVal number As Integer, Optional ByVal year As Integer = TestYear) As Integer
        Dim dao As New PermanentAssetsDAO
        dao.InitDAO(year)
        Dim details As New frmSrodkiTrwaleSzczegoly(dao, year)
        details.Show()
        details.txtClassificator.Text = klrst
        details.txtNumber.Text = number.ToString
        details.txtName.Text = "Środek " & klrst & number
        details.txtPrice.Text = (12D).ToString("F2")
        details.cmbAmortizationTypes.SelectedIndex = 1
        details.btSave.PerformClick()
        Return CInt(Scalar("Select s.id_srodek_trwaly From TSrodkiTrwale s Join TOkresyBilansowe b On b.id_okres_bilansowy = s.id_okres_bilansowy Where s.klrst = @p0 And s.numer_inwentarzowy = @p1 And b.rok = @p2", klrst, number, year))
    End Function

    Public Function Scalar(ByVal sql As String, ByVal ParamArray values As Object()) As Object
        Connect()
        Dim command As New SqlCommand(sql, SigmaEST.GetSqlConnection())
        For i As Integer = 0 To values.Length - 1
            command.Parameters.AddWithValue("p" & i, values(i))
        Next
        Return command.ExecuteScalar()
    End Function
End Module
