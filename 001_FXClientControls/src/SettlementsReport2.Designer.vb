Partial Class SettlementsReport2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grdSettlements = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnPreview = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.grdSettlements, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdSettlements
        '
        Me.grdSettlements.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.grdSettlements.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.grdSettlements.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.grdSettlements.BackColor = System.Drawing.Color.White
        Me.grdSettlements.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Fixed3D
        Me.grdSettlements.ColumnInfo = "7,0,0,0,0,90,Columns:0{Name:""cOrderObject"";Caption:""OrderObject"";Visible:False;AllowEdit" & _
        "ing:False;}" & vbTab & "1{Width:58;Name:""cStatus"";Caption:""Status"";Visible:False;AllowEditing:False;}" & vbTab & "2{Width" & _
        ":77;Name:""cID"";Caption:""ID"";AllowEditing:False;TextAlign:CenterCenter;TextAlignFixed:Ce" & _
        "nterCenter;}" & vbTab & "3{Width:120;Name:""cDate"";Caption:""Date"";AllowEditing:False;TextAlign:Center" & _
        "Center;TextAlignFixed:CenterCenter;}" & vbTab & "4{Width:270;Name:""cDescription"";Caption:""Description" & _
        """;AllowEditing:False;TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & vbTab & "5{Width:70;Name:" & _
        """cNet"";Caption:""Net"";TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab & "6{Width:70;Name:" & _
        """cSum"";Caption:""Sum"";TextAlign:RightCenter;TextAlignFixed:RightCenter;}" & vbTab
        Me.grdSettlements.EditOptions = C1.Win.C1FlexGrid.EditFlags.None
        Me.grdSettlements.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdSettlements.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdSettlements.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdSettlements.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.grdSettlements.Location = New System.Drawing.Point(8, 8)
        Me.grdSettlements.Name = "grdSettlements"
        Me.grdSettlements.Rows.Count = 1
        Me.grdSettlements.Rows.DefaultSize = 18
        Me.grdSettlements.Rows.MaxSize = 17
        Me.grdSettlements.Rows.MinSize = 17
        Me.grdSettlements.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.grdSettlements.ShowSort = False
        Me.grdSettlements.Size = New System.Drawing.Size(632, 416)
        Me.grdSettlements.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;BackColor:White;}" & vbTab & "Alternate{BackColor:204, 214, 2" & _
        "14;}" & vbTab & "Fixed{BackColor:Gray;ForeColor:ControlLightLight;Border:Flat,1,ControlDark,Both;}" & vbTab & "H" & _
        "ighlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Focus{BackColor:Transparent;}" & vbTab & "E" & _
        "ditor{BackColor:White;}" & vbTab & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{Back" & _
        "Color:Beige;}" & vbTab & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & "GrandTotal" & _
        "{BackColor:Black;ForeColor:White;}" & vbTab & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subto" & _
        "tal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal2{BackColor:ControlDarkDark;For" & _
        "eColor:White;}" & vbTab & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal4{BackColor:Cont" & _
        "rolDarkDark;ForeColor:White;}" & vbTab & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Custo" & _
        "mStyle1{ForeColor:Red;}" & vbTab)
        Me.grdSettlements.TabIndex = 9
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(96, 432)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 23)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Print"
        '
        'btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(8, 432)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(80, 23)
        Me.btnPreview.TabIndex = 11
        Me.btnPreview.Text = "Print Preview"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(568, 432)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "Close"
        '
        'SettlementsReport2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(648, 462)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.grdSettlements)
        Me.Name = "SettlementsReport2"
        Me.Text = "SettlementsReport2"
        CType(Me.grdSettlements, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

#Region " Variables "
    Private components As System.ComponentModel.IContainer

    Protected WithEvents grdSettlements As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
#End Region

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
