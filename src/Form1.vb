Public Class Form1

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Application.EnableVisualStyles()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sollabex As New sollabexADC
        Dim CCDir As String = sollabex.GetStartCashDirectory
        lblDir.Text = CCDir
        ' A machine that never downloaded an assembly has no cache folder, and so no rows.
        For Each AssemblyDir As String In If(IO.Directory.Exists(CCDir), sollabex.GetCashDirectories(CCDir), New String() {})
            ' Entry paths begin with CCDir, so the row label is the remainder, e.g. "\ab\cd".
            Dim li As ListViewItem = lv.Items.Add(AssemblyDir.Substring(CCDir.Length))
            With sollabex.GetCachedAssemblyInfo(AssemblyDir)
                ' Subitems follow the AddRange column order, with ColumnHeader3 before
                ' ColumnHeader2, not the header numbers.
                li.SubItems.Add(.DisplayName)
                li.SubItems.Add(.MVID)
                li.SubItems.Add(.URL)
                li.SubItems.Add(.Version)
                li.SubItems.Add(.Culture)
                li.SubItems.Add(.PublicKeyToken)
            End With
        Next

        For Each ColumnHeader As ColumnHeader In lv.Columns
            ' -2 sizes each column to fit its header and content.
            ColumnHeader.Width = -2
        Next
    End Sub


End Class
