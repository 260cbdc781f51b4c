''' <summary>
''' Builds a tree of navigation nodes from the navigation-tree section of the configuration, and
''' opens the matching window of the main form when a node is double-clicked or its hot key is
''' pressed. BuildNavigationTree must run first, because it fills both the tree and the hot-key
''' table that ShowFormAfterHotKeyPress looks up. Each child node is keyed by its configured form
''' name, and ShowFormAfterDblClick maps that name to one main-window method through the form-name
''' constants; names it does not recognise open nothing.
''' </summary>
Public Class TreeNavigationController
    Private TreeCmp As System.Windows.Forms.TreeView
    Private Config As ConfigXML
    Private RootNode As TreeNode
    Private HotKeys As Hashtable
    Private mainWindow As WinSigmaEST

    Private Const ACCOUNT_FORM As String = "frmKonta"
    Private Const TRANSACTION_FORM As String = "frmTransakcje"
    Private Const BILANCE_FORM As String = "frmBilans"
    Private Const CLASSIFICATOR_FORM As String = "frmKlasyfikatory"
    Private Const SYSTEMPARAMS_FORM As String = "frmParametry"
    Private Const REPORTS_FORM As String = "frmRaporty"
    Private Const EVENTS_FORM As String = "frmZdarzenia"
    Private Const NOTICES_FORM As String = "frmUwagi"
    Private Const SYSDICTIONARY_FORM As String = "frmSlowniki"

    Public Sub New(ByRef treeCmp As System.Windows.Forms.TreeView, ByRef mainAppWin As WinSigmaEST, ByRef config As ConfigXML)
        Me.TreeCmp = treeCmp
        Me.Config = config
        HotKeys = New Hashtable()
        mainWindow = mainAppWin
    End Sub

    Public Sub BuildNavigationTree()
        Dim treeNavigation As ArrayList = Config.GetSection("navigation-tree").GetSections("node")

        RootNode = TreeCmp.Nodes.Add("", "Ewidencja Środków Trwałych", "root_node")
        For Each child As ConfigXML In treeNavigation
            Dim nameFromConfig As String = child.GetSection("name").GetValue()
            Dim formNameFromConfig As String = child.GetSection("form").GetValue()
            Dim hotKey As String = child.GetSection("hot-key").GetValue()
            Dim iconName As String = child.GetSection("icon").GetValue()
            ' For example, a node named "X" with hot key "F2" is shown as "X (F2)".
            Dim nameOfNode As String = nameFromConfig + " (" + hotKey + ")"
            RootNode.Nodes.Add(formNameFromConfig, nameOfNode, iconName, iconName)

            ' Forms with read-only access are still added and can still be opened; they are only
            ' shown in grey.
            If (SigmaEST.HasFormReadOnlyAccess(formNameFromConfig)) Then
                RootNode.Nodes(formNameFromConfig).ForeColor = System.Drawing.Color.Gray
            End If

            ' Hashtable.Add throws when the configuration repeats a hot key, which stops the build
            ' after the nodes already added.
            HotKeys.Add(hotKey, formNameFromConfig)
        Next child
    End Sub

    Public Sub ShowFormAfterDblClick(ByVal formName As String, ByVal symbol As String)
        If (ACCOUNT_FORM.Equals(formName)) Then
            mainWindow.ShowAccountForm()
            Return
        End If

        If (BILANCE_FORM.Equals(formName)) Then
            mainWindow.ShowBilanceForm()
            Return
        End If

        If (TRANSACTION_FORM.Equals(formName)) Then
            mainWindow.ShowTransactionsForm()
            Return
        End If

        If (CLASSIFICATOR_FORM.Equals(formName)) Then
            mainWindow.ShowClassificatorsForm()
            Return
        End If

        If (SYSTEMPARAMS_FORM.Equals(formName)) Then
            mainWindow.ShowSystemParametersForm()
            Return
        End If

        If (EVENTS_FORM.Equals(formName)) Then
            mainWindow.ShowEventsBrowserForm()
            Return
        End If

        If (NOTICES_FORM.Equals(formName)) Then
            mainWindow.ShowNotices()
            Return
        End If

        If (REPORTS_FORM.Equals(formName)) Then
            mainWindow.ShowReports()
            Return
        End If

        If (SYSDICTIONARY_FORM.Equals(formName)) Then
            mainWindow.ShowDictionariesForm()
            Return
        End If

    End Sub

    Public Sub ShowFormAfterHotKeyPress(ByVal hotKey As String, ByVal symbol As String)
        ' An unknown hot key returns Nothing from the Hashtable, which matches no constant, so
        ' nothing opens.
        Dim formName As String = CType(HotKeys(hotKey), String)
        ShowFormAfterDblClick(formName, symbol)
    End Sub

End Class
