''' <summary>The events browser: the documents of the balance year with asset, type and month names, read only.</summary>
Public Class frmZdarzenia

    Private DAOTransactions As New TransactionsDAO
    Private DAOTransactionTypes As New TransactionTypesDAO
    Private DAOPeriods As New PeriodsDAO
    Private DAOPermanentAssets As New PermanentAssetsDAO

    Private Sub frmZdarzenia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The year comes from the default instance of WinSigmaEST, not from a window passed in as
        ' frmTransakcje receives it.
        Dim year As Integer = My.Forms.WinSigmaEST.GetBalancePeriod
        Me.Text = "Zdarzenia " & year.ToString
        DAOTransactions.InitDAO(year)
        DAOTransactionTypes.InitDAO()
        DAOPeriods.InitDAO(year)
        DAOPermanentAssets.InitDAO(year)
        grdEvents.AutoGenerateColumns = False
        grdEvents.DataSource = DAOTransactions.GetDataTable
        frmTransakcje.AddTransactionColumns(grdEvents, DAOPeriods.GetDataTable, DAOTransactionTypes.GetDataTable, DAOPermanentAssets.GetDataTable)
    End Sub

    Private Sub grdEvents_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles grdEvents.DataError
        ' As in frmTransakcje, a bad lookup value is ignored instead of raising the grid's error
        ' dialog.
        e.ThrowException = False
    End Sub
End Class
