''' <summary>
''' Opens the employee-information dialog for the year chosen in numYear and passes its Saved event
''' on to this form's own subscribers. The dialog receives the stored user and the numYear value,
''' not the Year property. This form closes when the dialog returns, whether or not anything was
''' saved.
''' </summary>
Public Class FormNewYear

#Region " Declarations "


    Public Event Saved()

    Private _user As EvroLor.Utils.AbsenceUser
    Private _year As Integer = 0
    Private _actualLeave As Decimal = 0

#End Region


#Region " Properties "


    Public Property User() As EvroLor.Utils.AbsenceUser
        Get
            Return _user
        End Get
        Set(ByVal value As EvroLor.Utils.AbsenceUser)
            _user = value
        End Set
    End Property

    Public Property Year() As Integer
        Get
            Return _year
        End Get
        Set(ByVal value As Integer)
            _year = value
        End Set
    End Property

    Public Property Actualleave() As Decimal
        Get
            Return _actualLeave
        End Get
        Set(ByVal value As Decimal)
            _actualLeave = value
        End Set
    End Property


#End Region


#Region " Form Control "


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim formEmploInfo As New FormEmployeeinformation(_user, numYear.Value, True)
        ' The handler is attached only for the duration of the modal ShowDialog call, so only
        ' saves made in that dialog are passed on.
        AddHandler formEmploInfo.Saved, AddressOf SavedYear
        formEmploInfo.ShowDialog()
        ' Detaching before disposal stops the dialog from keeping a reference to this form.
        RemoveHandler formEmploInfo.Saved, AddressOf SavedYear
        formEmploInfo.Dispose()
        Me.Close()
    End Sub

    Private Sub SavedYear()
        ' Passes the dialog's save notification on, so listeners need to subscribe only to this
        ' form.
        RaiseEvent Saved()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        Me.Dispose()
    End Sub


#End Region

End Class
