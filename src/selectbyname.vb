''' <summary>
''' Dialog that lists each shape from mainview.getMain.getShapeList by name and reports the pick
''' through the public selectedShape field, using the list's 1-based numbering. The constructor
''' receives the current selection so it can be highlighted on load. Select, double-click and Cancel
''' each set DialogResult before closing, so the caller should read selectedShape only after an OK
''' result.
''' </summary>
Public Class selectbyname

    Public Sub New(ByVal currselect As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        currentSelect = currselect
    End Sub

    Public selectedShape As Int32
    Dim currentSelect As Int32
    Private Sub selectbyname_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        selectedShape = 0
        Dim j As Integer
        Dim s As ViewEdit.shape
        ' The shape list runs from 1 to Count, so list box index i holds shape i+1.
        For j = 1 To mainview.getMain.getShapeList.Count
            s = mainview.getMain.getShapeList(j)
            selectlistbox.Items.Add(s.getName)
        Next

        ' Setting SelectedIndex raises SelectedIndexChanged, which presets selectedShape to
        ' currselect. A value of 0 leaves both unselected and zero.
        If currentSelect > 0 Then selectlistbox.SelectedIndex = currentSelect - 1
    End Sub

    Private Sub butSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelect.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub butCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub selectlistbox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectlistbox.DoubleClick
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub selectlistbox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles selectlistbox.SelectedIndexChanged
        ' Cancel does not reset this, so it holds the last highlighted shape.
        selectedShape = selectlistbox.SelectedIndex + 1
    End Sub
End Class
