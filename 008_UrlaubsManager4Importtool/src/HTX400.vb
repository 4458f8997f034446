Public Class HTX400

    Public Sub Main()
        'Wird beim Hinzufügen eines Termins in UM3 an Outlook übergeben
        ' also im MAPI-Header steht
        'EXID=/O=<Organisation>/OU=<Standort>/CN=RECIPIENTS/CN=<Benutzer>
        Dim EXID As String = "00000000DCA740C8C042101AB4B908002B2FE18201000000000000002F4F3D4558414D504C452F4F553D534954452F434E3D524543495049454E54532F434E3D4A444F4500"
        Dim convert As String = ConvertX400(EXID)
        Console.Out.WriteLine(convert)
        Console.In.Read()
    End Sub

    Public Function ConvertX400(ByVal EXID As String) As String
        Dim Bestandteil As String
        Dim Benutzername As String
        Dim UseString As String
        Dim Laenge As Long
        Dim Laengezaehler As Long
        Dim Fertig As Boolean
        Dim Whitespace As Boolean
        Fertig = False
        Benutzername = Nothing
        '' Methode zur Konvertierung der Ascii-Zahlen aus dem
        ' EXID-String aufgelöst nach:  /O=<Organisation>/OU=<Standort>/CN=<Benutzer>
        Laenge = Len(EXID)
        ' Positions 1–56 hold 28 skipped bytes; each step reads two hex digits, so position 57
        ' starts the 29th byte.
        For Laengezaehler = 57 To Laenge Step 2
            Bestandteil = Chr("&H" & Mid(EXID, Laengezaehler, 2))
            ' Once a "/" appears, Fertig stays True, so it and every later byte except 00
            ' (Chr(0)) are kept.
            If Bestandteil = "/" Then Fertig = True
            If Fertig = True And Bestandteil <> Chr(0) Then
                Benutzername = Benutzername & Bestandteil
            End If
        Next
        ''  Den Server-Part abschneiden
        If Benutzername = Nothing Then
            Benutzername = Nothing
            Fertig = False
            Laenge = Len(EXID)
            For Laengezaehler = 1 To Laenge Step 2
                Bestandteil = Chr("&H" & Mid(EXID, Laengezaehler, 2))
                ' Keeps codes 48–122, space and dot; "/" (47) and 0 are dropped.
                If Asc(Bestandteil) > 47 And Asc(Bestandteil) < 123 Then
                    Fertig = True
                ElseIf Asc(Bestandteil) = 32 Then 'Leerzeichen erlauben 
                    Fertig = True
                ElseIf Asc(Bestandteil) = 46 Then 'Punkt erlauben 
                    Fertig = True
                ElseIf Asc(Bestandteil) = 0 Then
                    Fertig = False
                Else
                    Fertig = False
                End If
                If Fertig = True Then
                    Benutzername = Benutzername & Bestandteil
                End If
            Next
        End If

        ConvertX400 = Benutzername

    End Function

End Class
