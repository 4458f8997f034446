''' <summary>
''' Borderless progress window. Set Maximum before Value, because ProgressBar throws when Value
''' falls outside Minimum to Maximum.
''' </summary>
Public Class FormSingleProgress

    Public WriteOnly Property Heading As String
        Set(value As String)
            Me.lblHeading.Text = value
        End Set
    End Property

    Public WriteOnly Property CurrentText As String
        Set(value As String)
            Me.lblCurrent.Text = value
        End Set
    End Property

    Public Property Maximum As Integer
        Get
            Return Me.pbProgress.Maximum
        End Get
        Set(value As Integer)
            Me.pbProgress.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' Closes and releases the window. Mono leaves a window open that is closed while another one is shown
    ''' modally, as the entry dialog is when it saves.
    ''' </summary>
    Public Shadows Sub Close()
        MyBase.Close()
        Dispose()
    End Sub

    Public Property Value As Integer
        Get
            Return Me.pbProgress.Value
        End Get
        Set(value As Integer)
            Me.pbProgress.Value = value
        End Set
    End Property

End Class
