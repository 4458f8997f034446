<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelUserList
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelUserList))
        Me.lstvUserList = New DevComponents.DotNetBar.Controls.ListViewEx()
        Me.colUID = New System.Windows.Forms.ColumnHeader()
        Me.colFirstname = New System.Windows.Forms.ColumnHeader()
        Me.colSurname = New System.Windows.Forms.ColumnHeader()
        Me.colPersonalNumber = New System.Windows.Forms.ColumnHeader()
        Me.colOrganisationunit = New System.Windows.Forms.ColumnHeader()
        Me.colEmail = New System.Windows.Forms.ColumnHeader()
        Me.colClientVersion = New System.Windows.Forms.ColumnHeader()
        Me.colLastLogIn = New System.Windows.Forms.ColumnHeader()
        Me.colIPAddress = New System.Windows.Forms.ColumnHeader()
        Me.colHostName = New System.Windows.Forms.ColumnHeader()
        Me.imglUserList = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'lstvUserList
        '
        Me.lstvUserList.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstvUserList.AllowDrop = True
        '
        '
        '
        Me.lstvUserList.Border.Class = "ListViewBorder"
        Me.lstvUserList.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lstvUserList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colUID, Me.colFirstname, Me.colSurname, Me.colPersonalNumber, Me.colOrganisationunit, Me.colEmail, Me.colClientVersion, Me.colLastLogIn, Me.colIPAddress, Me.colHostName})
        resources.ApplyResources(Me.lstvUserList, "lstvUserList")
        Me.lstvUserList.FocusCuesEnabled = False
        Me.lstvUserList.FullRowSelect = True
        Me.lstvUserList.HideSelection = False
        Me.lstvUserList.Name = "lstvUserList"
        Me.lstvUserList.SmallImageList = Me.imglUserList
        Me.lstvUserList.UseCompatibleStateImageBehavior = False
        Me.lstvUserList.View = System.Windows.Forms.View.Details
        '
        'colUID
        '
        resources.ApplyResources(Me.colUID, "colUID")
        '
        'colFirstname
        '
        resources.ApplyResources(Me.colFirstname, "colFirstname")
        '
        'colSurname
        '
        resources.ApplyResources(Me.colSurname, "colSurname")
        '
        'colPersonalNumber
        '
        resources.ApplyResources(Me.colPersonalNumber, "colPersonalNumber")
        '
        'colOrganisationunit
        '
        resources.ApplyResources(Me.colOrganisationunit, "colOrganisationunit")
        '
        'colEmail
        '
        resources.ApplyResources(Me.colEmail, "colEmail")
        '
        'colClientVersion
        '
        resources.ApplyResources(Me.colClientVersion, "colClientVersion")
        '
        'colLastLogIn
        '
        resources.ApplyResources(Me.colLastLogIn, "colLastLogIn")
        '
        'colIPAddress
        '
        resources.ApplyResources(Me.colIPAddress, "colIPAddress")
        '
        'colHostName
        '
        resources.ApplyResources(Me.colHostName, "colHostName")
        '
        'imglUserList
        '
        Me.imglUserList.ImageStream = CType(resources.GetObject("imglUserList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglUserList.TransparentColor = System.Drawing.Color.Transparent
        Me.imglUserList.Images.SetKeyName(0, "User.png")
        Me.imglUserList.Images.SetKeyName(1, "UserFem.png")
        Me.imglUserList.Images.SetKeyName(2, "User_grey.png")
        Me.imglUserList.Images.SetKeyName(3, "UserFem_grey.png")
        Me.imglUserList.Images.SetKeyName(4, "AliasSpy.png")
        '
        'PanelUserList
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lstvUserList)
        Me.DoubleBuffered = True
        Me.Name = "PanelUserList"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstvUserList As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents colFirstname As System.Windows.Forms.ColumnHeader
    Friend WithEvents colUID As System.Windows.Forms.ColumnHeader
    Friend WithEvents colOrganisationunit As System.Windows.Forms.ColumnHeader
    Friend WithEvents colEmail As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents imglUserList As System.Windows.Forms.ImageList
    Friend WithEvents colPersonalNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents colClientVersion As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLastLogIn As System.Windows.Forms.ColumnHeader
    Friend WithEvents colIPAddress As System.Windows.Forms.ColumnHeader
    Friend WithEvents colHostName As System.Windows.Forms.ColumnHeader

End Class
