<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
  Inherits System.Windows.Forms.Form

  'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Wird vom Windows Form-Designer benötigt.
  Private components As System.ComponentModel.IContainer

  'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
  'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
  'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.cboImageList = New System.Windows.Forms.ComboBox()
    Me.lst_Images = New System.Windows.Forms.ListView()
    Me.txtSearch = New System.Windows.Forms.TextBox()
    Me.SuspendLayout()
    '
    'cboImageList
    '
    Me.cboImageList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cboImageList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboImageList.FormattingEnabled = True
    Me.cboImageList.Location = New System.Drawing.Point(12, 12)
    Me.cboImageList.Name = "cboImageList"
    Me.cboImageList.Size = New System.Drawing.Size(637, 21)
    Me.cboImageList.TabIndex = 1
    '
    'lst_Images
    '
    Me.lst_Images.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lst_Images.HideSelection = False
    Me.lst_Images.Location = New System.Drawing.Point(12, 65)
    Me.lst_Images.Name = "lst_Images"
    Me.lst_Images.Size = New System.Drawing.Size(637, 500)
    Me.lst_Images.TabIndex = 3
    Me.lst_Images.UseCompatibleStateImageBehavior = False
    '
    'txtSearch
    '
    Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtSearch.Location = New System.Drawing.Point(12, 39)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(637, 20)
    Me.txtSearch.TabIndex = 2
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(661, 577)
    Me.Controls.Add(Me.txtSearch)
    Me.Controls.Add(Me.lst_Images)
    Me.Controls.Add(Me.cboImageList)
    Me.Name = "frmMain"
    Me.Text = cAppTitle
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

  Friend WithEvents cboImageList As System.Windows.Forms.ComboBox
  Friend WithEvents lst_Images As System.Windows.Forms.ListView
  Friend WithEvents txtSearch As System.Windows.Forms.TextBox

End Class
