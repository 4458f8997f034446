' Handles the form's profile photo and theme editor, plus a few small helpers. Picking a photo
' copies the chosen picture into a fixed file under the user's application data folder, scaled by
' ResizeImage to fit 141 by 94 pixels and saved as JPEG, and then shows it in pbPhoto. The theme
' editor keeps a color picker and three hue, saturation and luma sliders per color in step through
' the shared BlockColorChangeEvents flag. ApplyTheme writes the combo box and colors into the
' ThemeManager singleton's current theme and reloads it, while eStyleToItem and ItemToEStyle
' translate between styles and combo entries.
#Region "Imports"

Imports EvroLor
Imports EvroLor.Common
Imports EvroLor.Utils
Imports EvroLor.UserManagement
Imports EvroLor.DB
Imports EvroLor.Controls
Imports EvroLor.Base
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports Microsoft.Exchange.WebServices.Autodiscover
Imports Microsoft.Exchange.WebServices.Data
Imports System.Threading.Thread
Imports System.Linq
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.DotNetBar.Controls
Imports Urlaubsmanager4.ThemeManager
Imports log4net
Imports System.Runtime.InteropServices
Imports System.DirectoryServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Security.Cryptography
Imports Evrolor.Common.Email

#End Region

Partial Public Class FormUrlaubsmanager
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Event handler methods"

    ''' <summary>
    ''' Lets the user pick a JPG, PNG or BMP picture; the result always overwrites the same
    ''' MyPhoto.jpg, so only one photo is kept per Windows user profile.
    ''' </summary>
    Private Sub menuItemPhoto_Click(sender As System.Object, e As System.EventArgs) Handles menuItemPhoto.Click
        Dim ofdOpen As New OpenFileDialog

        ofdOpen.Filter = "*.jpg, *.png, *.bmp|*.jpg;*.png;*.bmp"
        ofdOpen.RestoreDirectory = True


        'Speicherort prüfen und anlegen falls nicht vorhanden
        If My.Computer.FileSystem.DirectoryExists(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\EvroLor Solutions\UrlaubsManager 4\Photo") = False Then
            Dim Path As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\EvroLor Solutions\UrlaubsManager 4\Photo"
            ' CreateDirectory also creates any missing parent folders, so the whole EvroLor
            ' Solutions path appears in one call before anything is saved into it.
            Directory.CreateDirectory(Path)
        End If

        'Bild laden, verkleinern und in Jpeg umwandeln (UserProfilesPic)
        If ofdOpen.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The target name is fixed, so each new pick replaces the previous photo on disk.
            Dim FilePath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\EvroLor Solutions\UrlaubsManager 4\Photo\MyPhoto.jpg"
            Dim unscaledImage As Image
            Dim scaledImage As Image
            Dim scalledImageStream As MemoryStream
            Dim SelectImage As Image
            Dim jpegCodecInfo As ImageCodecInfo = Nothing

            'Bild laden und in Thumbnail umrechnen
            unscaledImage = Image.FromFile(ofdOpen.FileName)

            ' The thumbnail is fitted inside 141 by 94 with its aspect ratio kept, so one side may
            ' end up shorter; 94 is also the height ribControlMain_SizeChanged gives the photo
            ' box.
            scaledImage = ResizeImage(unscaledImage, New Size(141, 94), True)

            scalledImageStream = New MemoryStream()
            'Bild speichern

            Dim codecs As Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
            Dim codec As ImageCodecInfo = Nothing



            ' Exit For leaves codec on the entry whose format GUID is JPEG, and that entry is then
            ' taken as the codec for saving.
            For Each codec In codecs
                If (codec.FormatID = System.Drawing.Imaging.ImageFormat.Jpeg.Guid) Then
                    Exit For
                End If

            Next
            jpegCodecInfo = codec

            Dim myEncoder As System.Drawing.Imaging.Encoder
            myEncoder = System.Drawing.Imaging.Encoder.Quality

            Dim myEncoderParameters As New System.Drawing.Imaging.EncoderParameters(1)
            ' The & suffix makes 100 a Long, which selects the EncoderParameter overload for a
            ' 64-bit value; quality 100 is the JPEG maximum and trades file size for detail.
            Dim myEncoderParameter As New System.Drawing.Imaging.EncoderParameter(myEncoder, 100&)

            myEncoderParameters.Param(0) = myEncoderParameter
            scaledImage.Save(FilePath, jpegCodecInfo, myEncoderParameters)
            scalledImageStream.Dispose()
            ' Image.FromFile keeps the chosen source file locked until the image is disposed, so
            ' disposing here releases it.
            unscaledImage.Dispose()
            scaledImage.Dispose()

            'Bild in PictureBox anzeigen
            Using bmp As New Bitmap(FilePath)
                ' Copying into a new Bitmap and disposing the one read from disk frees MyPhoto.jpg
                ' for a later overwrite; the copy stays alive as the box's background image.
                SelectImage = New Bitmap(CType(bmp, Image))
            End Using

            pbPhoto.BackgroundImage = SelectImage
            ResizePicturBox()
        End If

    End Sub

    ''' <summary>
    ''' Returns a new image that the caller owns and must dispose. With the ratio kept, both sides
    ''' are scaled by the same factor so the result fits inside size; images smaller than size are
    ''' enlarged. Example: 300 by 600 into 141 by 94 gives factors 0.47 and about 0.157, the smaller
    ''' wins, and the result is 47 by 94.
    ''' </summary>
    Public Shared Function ResizeImage(ByVal image As System.Drawing.Image, ByVal size As Size, Optional ByVal preserveAspectRatio As Boolean = True) As System.Drawing.Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeight As Integer = image.Height
            Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
            Dim percentHeight As Single = CSng(size.Height) / CSng(originalHeight)
            ' Taking the smaller factor makes the limiting side match the box exactly and keeps
            ' the other side inside it.
            Dim percent As Single = If(percentHeight < percentWidth, percentHeight, percentWidth)
            ' The Single product is rounded when assigned to Integer, so a side can differ from
            ' the exact scaled size by up to half a pixel.
            newWidth = originalWidth * percent
            newHeight = originalHeight * percent
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If
        ' A Bitmap created from width and height alone uses 32 bits per pixel with alpha,
        ' regardless of the source's pixel format.
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Using graphicsHandle As Graphics = Graphics.FromImage(newImage)
            ' Bicubic interpolation gives smoother downscaling than the default mode, at the cost
            ' of speed.
            graphicsHandle.InterpolationMode = InterpolationMode.HighQualityBicubic
            graphicsHandle.DrawImage(image, 0, 0, newWidth, newHeight)
        End Using
        Return newImage
    End Function

    Private Sub ResizePicturBox()
    End Sub

    ''' <summary>
    ''' Setting SelectedColor raises SelectedColorChanged, so loading a theme also moves the hue,
    ''' saturation and luma sliders and the preview labels.
    ''' </summary>
    Private Sub LoadThemeValues(ByVal theme As UM4Theme)
        cboStyleBase.SelectedItem = eStyleToItem(theme.BaseTheme)
        colorPrimary.SelectedColor = theme.PrimaryColor
        colorSecondary.SelectedColor = theme.SecondaryColor
    End Sub
    ''' <summary>
    ''' Maps a base style to its combo entry; any style not listed falls back to the Office 2010
    ''' Silver entry.
    ''' </summary>
    Private Function eStyleToItem(ByVal theme As eStyle) As DevComponents.Editors.ComboItem

        Select Case theme
            Case eStyle.Office2007Black
                Return ci_theme_2007Black
            Case eStyle.Office2007Blue
                Return ci_theme_2007Blue
            Case eStyle.Office2007Silver
                Return ci_theme_2007Silver
            Case eStyle.Office2007VistaGlass
                Return ci_theme_2007Glass
            Case eStyle.Office2010Black
                Return ci_theme_2010Black
            Case eStyle.Office2010Blue
                Return ci_theme_2010Blue
            Case eStyle.Office2010Silver
                Return ci_theme_2010Silver
            Case eStyle.VisualStudio2010Blue
                Return ci_theme_VS
            Case eStyle.Windows7Blue
                Return ci_theme_7
            Case eStyle.Metro
                Return ci_theme_Metro
            Case Else
                Return ci_theme_2010Silver
        End Select
    End Function

    ''' <summary>
    ''' Reads the combo entry's Value as an integer code and maps it to a style; any code outside 0
    ''' to 10 yields Office2010Silver.
    ''' </summary>
    Private Function ItemToEStyle(ByVal item As DevComponents.Editors.ComboItem) As eStyle
        Select Case CType(item.Value, Integer)
            Case 0
                Return eStyle.Office2010Blue
            Case 1
                Return eStyle.Office2010Silver
            Case 2
                Return eStyle.Office2010Black
            Case 3
                Return eStyle.Office2007Blue
            Case 4
                Return eStyle.Office2007Silver
            Case 5
                Return eStyle.Office2007Black
            Case 6
                Return eStyle.Office2007VistaGlass
            Case 7
                Return eStyle.Metro
            Case 8
                Return eStyle.Windows7Blue
            Case 9
                Return eStyle.Metro
            Case 10
                Return eStyle.VisualStudio2010Blue
            Case Else
                Return eStyle.Office2010Silver
        End Select

    End Function


    ''' <summary>
    ''' The preview label is updated on every change; the sliders are only rewritten when the change
    ''' did not come from a slider, which stops the picker and sliders from feeding each other in a
    ''' loop.
    ''' </summary>
    Private Sub colorPrimary_SelectedColorChanged(sender As Object, e As System.EventArgs) Handles colorPrimary.SelectedColorChanged
        lblPrimaryPreview.BackColor = colorPrimary.SelectedColor
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            ' Each slider assignment raises its ValueChanged handler; with the flag set, that
            ' handler leaves the color alone but may still apply the theme when live preview is
            ' on.
            sldPrimaryHue.Value = colorPrimary.SelectedColor.GetHue() * 240 / 360
            ' GetSaturation and GetBrightness return 0 to 1 and are scaled to 0 to 240, e.g. 0.5
            ' gives 120; GetHue returns degrees from 0 to 360 and is scaled to 0 to 240 as well.
            sldPrimarySaturation.Value = colorPrimary.SelectedColor.GetSaturation() * 240
            sldPrimaryLuma.Value = colorPrimary.SelectedColor.GetBrightness() * 240
            BlockColorChangeEvents = False
        End If
    End Sub

    Private Sub colorSecondary_SelectedColorChanged(sender As Object, e As System.EventArgs) Handles colorSecondary.SelectedColorChanged
        lblSecondaryPreview.BackColor = colorSecondary.SelectedColor
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            sldSecondaryHue.Value = colorSecondary.SelectedColor.GetHue() * 240 / 360
            sldSecondarySaturation.Value = colorSecondary.SelectedColor.GetSaturation() * 240
            sldSecondaryLuma.Value = colorSecondary.SelectedColor.GetBrightness() * 240
            BlockColorChangeEvents = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the primary color from all three primary sliders whenever the hue slider moves,
    ''' unless the move came from the color picker itself.
    ''' </summary>
    Private Sub sldPrimaryHue_ValueChanged(sender As Object, e As System.EventArgs) Handles sldPrimaryHue.ValueChanged
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            ' The arguments go in hue, luma, saturation order, and the result is read as a Win32
            ' color value by FromWin32.
            colorPrimary.SelectedColor = System.Drawing.ColorTranslator.FromWin32(ColorHLSToRGB(sldPrimaryHue.Value, sldPrimaryLuma.Value, sldPrimarySaturation.Value))
            BlockColorChangeEvents = False
        End If
        ' This check sits outside the guard, so live preview reacts to slider moves caused by the
        ' color picker as well as to user drags.
        If chkLivePreview.Checked Then ApplyTheme()
    End Sub

    Private Sub sldPrimarySaturation_ValueChanged(sender As Object, e As System.EventArgs) Handles sldPrimarySaturation.ValueChanged
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            colorPrimary.SelectedColor = System.Drawing.ColorTranslator.FromWin32(ColorHLSToRGB(sldPrimaryHue.Value, sldPrimaryLuma.Value, sldPrimarySaturation.Value))
            BlockColorChangeEvents = False
        End If
        If chkLivePreview.Checked Then ApplyTheme()
    End Sub

    Private Sub sldPrimaryLuma_ValueChanged(sender As Object, e As System.EventArgs) Handles sldPrimaryLuma.ValueChanged
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            colorPrimary.SelectedColor = System.Drawing.ColorTranslator.FromWin32(ColorHLSToRGB(sldPrimaryHue.Value, sldPrimaryLuma.Value, sldPrimarySaturation.Value))
            BlockColorChangeEvents = False
        End If
        If chkLivePreview.Checked Then ApplyTheme()
    End Sub

    ''' <summary>
    ''' Same pattern as the primary sliders, applied to the secondary color and its three sliders.
    ''' </summary>
    Private Sub sldSecondaryHue_ValueChanged(sender As Object, e As System.EventArgs) Handles sldSecondaryHue.ValueChanged
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            colorSecondary.SelectedColor = System.Drawing.ColorTranslator.FromWin32(ColorHLSToRGB(sldSecondaryHue.Value, sldSecondaryLuma.Value, sldSecondarySaturation.Value))
            BlockColorChangeEvents = False
        End If
        If chkLivePreview.Checked Then ApplyTheme()
    End Sub

    Private Sub sldSecondarySaturation_ValueChanged(sender As Object, e As System.EventArgs) Handles sldSecondarySaturation.ValueChanged
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            colorSecondary.SelectedColor = System.Drawing.ColorTranslator.FromWin32(ColorHLSToRGB(sldSecondaryHue.Value, sldSecondaryLuma.Value, sldSecondarySaturation.Value))
            BlockColorChangeEvents = False
        End If
        If chkLivePreview.Checked Then ApplyTheme()
    End Sub

    ''' <summary>
    ''' Despite its name this handler is wired to the secondary luma slider.
    ''' </summary>
    Private Sub sldSecondaryValue_ValueChanged(sender As Object, e As System.EventArgs) Handles sldSecondaryLuma.ValueChanged
        If BlockColorChangeEvents = False Then
            BlockColorChangeEvents = True
            colorSecondary.SelectedColor = System.Drawing.ColorTranslator.FromWin32(ColorHLSToRGB(sldSecondaryHue.Value, sldSecondaryLuma.Value, sldSecondarySaturation.Value))
            BlockColorChangeEvents = False
        End If
        If chkLivePreview.Checked Then ApplyTheme()
    End Sub

    ''' <summary>
    ''' Applies the current editor values on demand, for use when live preview is turned off.
    ''' </summary>
    Private Sub btnPreview_Click(sender As Object, e As System.EventArgs) Handles btnPreview.Click
        ApplyTheme()
    End Sub

    ''' <summary>
    ''' All values are written into the ThemeManager singleton's current theme first, so ReloadTheme
    ''' sees the complete set at once.
    ''' </summary>
    Private Sub ApplyTheme()
        ThemeManager.Instance.CurrentUM4Theme.BaseTheme = ItemToEStyle(cboStyleBase.SelectedItem)
        ThemeManager.Instance.CurrentUM4Theme.PrimaryColor = colorPrimary.SelectedColor
        ThemeManager.Instance.CurrentUM4Theme.SecondaryColor = colorSecondary.SelectedColor
        ' Legacy header buttons are switched off on every apply, whatever the loaded theme had.
        ThemeManager.Instance.CurrentUM4Theme.UseLegacyHeaderButtons = False
        ThemeManager.Instance.ReloadTheme()

    End Sub

    ''' <summary>
    ''' Hides the photo by giving it zero height when the ribbon is shorter than the 94 pixel
    ''' thumbnail, for example when it is collapsed, and restores it otherwise.
    ''' </summary>
    Private Sub ribControlMain_SizeChanged(sender As Object, e As System.EventArgs) Handles ribControlMain.SizeChanged
        If ribControlMain.Height < 94 Then
            pbPhoto.Height = 0
        Else
            pbPhoto.Height = 94
        End If
    End Sub

    ''' <summary>
    ''' The entry list follows the year shown in the timeline; in timeline-only mode it loads
    ''' entries for the timeline's users only, otherwise all current entries, and then redraws its
    ''' lists.
    ''' </summary>
    Private Sub UpdateCurrentEntryView()
        pnlCurrentEntryList.SelectedYear = timeLineMain.YearsDate.Year
        If pnlCurrentEntryList.ShowTimelineOnly Then
            pnlCurrentEntryList.LoadCurrentEntries(timeLineMain.Users)
        Else
            pnlCurrentEntryList.LoadCurrentEntries()
        End If

        pnlCurrentEntryList.RefreshEntryLists()
    End Sub

    ''' <summary>
    ''' Shows the results of the last actions in a modal dialog, and only when there is at least one
    ''' to show.
    ''' </summary>
    Private Sub ShowEntryMessages()
        Dim FormMessageDisplay As FormActionMessageDisplay = New FormActionMessageDisplay()
        FormMessageDisplay.Actions = Program.UM4.GetLastActionInfo()
        If FormMessageDisplay.Actions.Any() Then
            FormMessageDisplay.ShowDialog()
        End If
    End Sub

#End Region

#Region "Other methods"

    ''' <summary>
    ''' Routes the tree panel's request to the same handler as the global settings button; passing
    ''' Nothing means that handler must not rely on sender or e.
    ''' </summary>
    Private Sub pnlOrganisationTreeview_OpenGlobalSettings() Handles pnlOrganisationTreeview.OpenGlobalSettings
        btnGlobal_Click(Nothing, Nothing)
    End Sub

    Private Sub OpenGlobalSettings()
        btnGlobal_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Keeps the timeline in step with the tree by scrolling to the unit just selected.
    ''' </summary>
    Private Sub pnlOrganisationTreeview_SelectedUnitChanged(ByVal unit As OrganisationalUnit) Handles pnlOrganisationTreeview.SelectedUnitChanged
        timeLineMain.ScrollToOrganizationalUnit(unit)
    End Sub

    Private Sub pnlOrganisationTreeview_AddedNewUserToUnit(ByVal u As AbsenceUser, ByVal unit As OrganisationalUnit) Handles pnlOrganisationTreeview.AddedNewUserToUnit
    End Sub

#End Region


    ''' <summary>
    ''' Treats two users as equal when their IDs are equal; the hash code comes from the same ID, so
    ''' hash-based collections group users with the same ID together.
    ''' </summary>
    Private Class UserIdEqualsComparer
        Implements IEqualityComparer(Of User)

        Public Overloads Function Equals(ByVal x As User, ByVal y As User) As Boolean Implements IEqualityComparer(Of User).Equals
            Return x.ID.Equals(y.ID)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As User) As Integer Implements IEqualityComparer(Of User).GetHashCode
            Return obj.ID.GetHashCode()
        End Function
    End Class

    ''' <summary>
    ''' Same ID-based equality as UserIdEqualsComparer, applied to organisational units.
    ''' </summary>
    Private Class OrganisationalUnitIdEqualsComparer
        Implements IEqualityComparer(Of OrganisationalUnit)

        Public Overloads Function Equals(ByVal x As OrganisationalUnit, ByVal y As OrganisationalUnit) As Boolean Implements IEqualityComparer(Of OrganisationalUnit).Equals
            Return x.ID.Equals(y.ID)
        End Function

        Public Overloads Function GetHashCode(ByVal obj As OrganisationalUnit) As Integer Implements IEqualityComparer(Of OrganisationalUnit).GetHashCode
            Return obj.ID.GetHashCode()
        End Function
    End Class

End Class


''' <summary>
''' A list of Exchange folders with a linear lookup that returns the first folder whose Id equals
''' the given FolderId, or Nothing when none matches.
''' </summary>
Public Class ExchangeFolderList
    Inherits List(Of Folder)

    Public Function GetFolderByID(ByVal id As FolderId) As Folder
        For Each f As Folder In Me
            If f.Id.Equals(id) Then Return f
        Next

        Return Nothing
    End Function

End Class

''' <summary>
''' Holds the version, user, host name, IP and last login of a client; the defaults are Nothing,
''' empty strings and DateTime.MinValue until filled in.
''' </summary>
Public Class OutdatedClient
    Public ClientVersion As Version = Nothing
    Public UserName As String = String.Empty
    Public HostName As String = String.Empty
    Public HostIP As String = String.Empty
    Public LastLogIn As Date = DateTime.MinValue
End Class
