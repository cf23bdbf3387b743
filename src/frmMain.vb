Imports System.ComponentModel
Imports NORNERIO.Standard.Components
Imports NORNERIO.Standard.RessourcenFiles

''' <summary>
''' Shows the icons of one size group with name and number, filtered by the search text.
''' </summary>
Public Class frmMain

  ''' <summary>
  ''' Holds every item of the current group. The filter rebuilds the list from it, so FillImages
  ''' must run before filtering.
  ''' </summary>
  Private ListViewItemsOriginal As List(Of ListViewItem)

  Private Const cAppTitle As String = "melrevik RessourcenViewer"

  Public Sub New()

    ' Dieser Aufruf ist für den Designer erforderlich.
    InitializeComponent()

    ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    'Einstellungen des Programms wiederherstellen
    Dim objControls As New clsControls
    ' This call and SaveFormStatus both pass cAppTitle, so they must keep the same value for the
    ' stored window state to be found again.
    objControls.RestoreFormStatus(Me, cAppTitle, 500, 400, -1, -1, FormStartPosition.WindowsDefaultLocation, FormWindowState.Normal)

    FillImageLists()

  End Sub

  ''' <summary>
  ''' Fills the group combo. Its selection triggers the image load.
  ''' </summary>
  Private Sub FillImageLists()

    Dim iPos As Integer = 0

    cboImageList.Items.Clear()
    cboImageList.Text = ""

    'Combo-Box füllen
    iPos = cboImageList.Items.Add("Icons16")   'Return entfernen, weil sonst der erste kein SelectedIndexChanged-Event besitzt
    cboImageList.Items.Add("Icons19")
    cboImageList.Items.Add("Icons32")
    cboImageList.Items.Add("Icons64")
    cboImageList.Items.Add("Icons")

    ' Setting the index raises SelectedIndexChanged, which runs FillImages, so this line performs
    ' the first image load.
    cboImageList.SelectedIndex = iPos

  End Sub

  ''' <summary>
  ''' Rebuilds the list for the selected group, then stores the snapshot and reapplies the filter.
  ''' </summary>
  Private Sub FillImages()

    Dim objRes As New clsRessourcen
    Dim objImageList As ImageList = lst_Images.LargeImageList
    Dim ResValues As Array = Nothing
    Dim ResNames As Array = Nothing
    Dim sName As String = ""
    Dim sSize As String = ""
    Dim objImage As Image = Nothing

    Try

      'Aktualisieren gestoppt
      lst_Images.BeginUpdate()

      'Liste leeren
      lst_Images.Items.Clear()

      ' The combo strings must match these Case labels exactly. Each label picks the enum type and
      ' the size the images are checked against.
      Select Case cboImageList.Text
        Case "Icons16"

          ResValues = [Enum].GetValues(GetType(eIcons16))
          ResNames = [Enum].GetNames(GetType(eIcons16))
          ' The ImageList the ListView holds is cleared and used again; the first call builds it.
          If objImageList Is Nothing Then objImageList = New ImageList

          ' Fill in the ImageList object that the ListView uses.
          With objImageList
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            .ImageSize = New Size(16, 16)
            With .Images
              ' Enum values without an image are skipped, so Images.Count can be smaller than the
              ' number of enum names. The list below skips the same values.
              For iIndex As Integer = ResValues.GetLowerBound(0) To ResValues.GetUpperBound(0)
                If objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons16)) IsNot Nothing Then
                  .Add(objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons16)))
                End If
              Next
            End With
          End With

          'Liste mit Bildern füllen
          If objImageList IsNot Nothing Then
            ' Both lists get the same images, so every View mode shows icons.
            lst_Images.SmallImageList = objImageList
            lst_Images.LargeImageList = objImageList

            For iIndex As Integer = 0 To ResValues.Length - 1
              sName = ResNames.GetValue(iIndex).ToString
              sSize = ""
              'Testen ob ein Bild vorhanden ist
              objImage = objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons16))
              If objImage IsNot Nothing Then
                ' The size is read from the picture itself, since the ImageList hands back copies
                ' scaled to its ImageSize.
                If objImage.Width <> 16 Or objImage.Height <> 16 Then
                  sSize = " (" & objImage.Width & " x " & objImage.Height & ")"
                End If
                ' The text is the name plus the enum's numeric value, not its position. For
                ' example, name Close with value 7 and a 20 x 20 image gives "Close (7) (20 x
                ' 20)". Only values with an image are listed, so the image index is the number of
                ' items listed before.
                lst_Images.Items.Add(sName & " (" & CInt(ResValues.GetValue(iIndex)) & ")" & sSize, lst_Images.Items.Count)

              End If
            Next
          End If

        Case "Icons19"

          ResValues = [Enum].GetValues(GetType(eIcons19))
          ResNames = [Enum].GetNames(GetType(eIcons19))
          If objImageList Is Nothing Then objImageList = New ImageList

          ' Fill in the ImageList object that the ListView uses.
          With objImageList
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            ' This group is not square. The size check below compares against 19 x 16.
            .ImageSize = New Size(19, 16)
            With .Images
              For iIndex As Integer = ResValues.GetLowerBound(0) To ResValues.GetUpperBound(0)
                If objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons19)) IsNot Nothing Then
                  .Add(objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons19)))
                End If
              Next
            End With
          End With

          'Liste mit Bildern füllen
          If objImageList IsNot Nothing Then
            lst_Images.SmallImageList = objImageList
            lst_Images.LargeImageList = objImageList

            For iIndex As Integer = 0 To ResValues.Length - 1
              sName = ResNames.GetValue(iIndex).ToString
              sSize = ""
              'Testen ob ein Bild vorhanden ist
              objImage = objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons19))
              If objImage IsNot Nothing Then
                If objImage.Width <> 19 Or objImage.Height <> 16 Then
                  sSize = " (" & objImage.Width & " x " & objImage.Height & ")"
                End If
                lst_Images.Items.Add(sName & " (" & CInt(ResValues.GetValue(iIndex)) & ")" & sSize, lst_Images.Items.Count)
              End If
            Next
          End If

        Case "Icons32"

          ResValues = [Enum].GetValues(GetType(eIcons32))
          ResNames = [Enum].GetNames(GetType(eIcons32))
          If objImageList Is Nothing Then objImageList = New ImageList

          ' Fill in the ImageList object that the ListView uses.
          With objImageList
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            .ImageSize = New Size(32, 32)
            With .Images
              For iIndex As Integer = ResValues.GetLowerBound(0) To ResValues.GetUpperBound(0)
                If objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons32)) IsNot Nothing Then
                  .Add(objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons32)))
                End If
              Next
            End With
          End With

          'Liste mit Bildern füllen
          If objImageList IsNot Nothing Then
            lst_Images.SmallImageList = objImageList
            lst_Images.LargeImageList = objImageList

            For iIndex As Integer = 0 To ResValues.Length - 1
              sName = ResNames.GetValue(iIndex).ToString
              sSize = ""
              'Testen ob ein Bild vorhanden ist
              objImage = objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons32))
              If objImage IsNot Nothing Then
                If objImage.Width <> 32 Or objImage.Height <> 32 Then
                  sSize = " (" & objImage.Width & " x " & objImage.Height & ")"
                End If
                lst_Images.Items.Add(sName & " (" & CInt(ResValues.GetValue(iIndex)) & ")" & sSize, lst_Images.Items.Count)
              End If
            Next
          End If

        Case "Icons64"

          ResValues = [Enum].GetValues(GetType(eIcons64))
          ResNames = [Enum].GetNames(GetType(eIcons64))
          If objImageList Is Nothing Then objImageList = New ImageList

          ' Fill in the ImageList object that the ListView uses.
          With objImageList
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            .ImageSize = New Size(64, 64)
            With .Images
              For iIndex As Integer = ResValues.GetLowerBound(0) To ResValues.GetUpperBound(0)
                If objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons64)) IsNot Nothing Then
                  .Add(objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons64)))
                End If
              Next
            End With
          End With

          'Liste mit Bildern füllen
          If objImageList IsNot Nothing Then
            lst_Images.SmallImageList = objImageList
            lst_Images.LargeImageList = objImageList

            For iIndex As Integer = 0 To ResValues.Length - 1
              sName = ResNames.GetValue(iIndex).ToString
              sSize = ""
              'Testen ob ein Bild vorhanden ist
              objImage = objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons64))
              If objImage IsNot Nothing Then
                If objImage.Width <> 64 Or objImage.Height <> 64 Then
                  sSize = " (" & objImage.Width & " x " & objImage.Height & ")"
                End If
                lst_Images.Items.Add(sName & " (" & CInt(ResValues.GetValue(iIndex)) & ")" & sSize, lst_Images.Items.Count)
              End If
            Next
          End If

        Case "Icons"

          ResValues = [Enum].GetValues(GetType(eIcons))
          ResNames = [Enum].GetNames(GetType(eIcons))
          If objImageList Is Nothing Then objImageList = New ImageList

          ' Fill in the ImageList object that the ListView uses.
          With objImageList
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            .ImageSize = New Size(128, 128)
            With .Images
              For iIndex As Integer = ResValues.GetLowerBound(0) To ResValues.GetUpperBound(0)
                If objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons)) IsNot Nothing Then
                  .Add(objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons)))
                End If
              Next
            End With
          End With

          'Liste mit Bildern füllen
          If objImageList IsNot Nothing Then
            lst_Images.SmallImageList = objImageList
            lst_Images.LargeImageList = objImageList

            For iIndex As Integer = 0 To ResValues.Length - 1
              sName = ResNames.GetValue(iIndex).ToString
              sSize = ""
              'Testen ob ein Bild vorhanden ist
              objImage = objRes.GetImage(CType(ResValues.GetValue(iIndex), eIcons))
              If objImage IsNot Nothing Then
                If objImage.Width <> 128 Or objImage.Height <> 128 Then
                  sSize = " (" & objImage.Width & " x " & objImage.Height & ")"
                End If
                lst_Images.Items.Add(sName & " (" & CInt(ResValues.GetValue(iIndex)) & ")" & sSize, lst_Images.Items.Count)
              End If
            Next
          End If

        Case Else

          'Liste mit Bildern füllen
          If objImageList IsNot Nothing Then
            lst_Images.SmallImageList = objImageList
            lst_Images.LargeImageList = objImageList

            For iIndex As Integer = 0 To ResValues.Length - 1
              sName = ResNames.GetValue(iIndex).ToString
              lst_Images.Items.Add(sName & " (" & iIndex & ")", CInt(ResValues.GetValue(iIndex)))
            Next
          End If

      End Select

    Catch ex As Exception
      MessageBox.Show(If(ex.InnerException, ex).ToString, "Ressourcen-Viewer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Finally

      'Aktualisieren freigeben
      lst_Images.EndUpdate()

      'Originaldaten speichern um eine gezielte Suche vornehmen zu können
      If ListViewItemsOriginal Is Nothing Then
        ListViewItemsOriginal = New List(Of ListViewItem)
      End If
      ' The snapshot is rebuilt in Finally so that it matches the list even after an error. The
      ' search call that follows reapplies the current filter text to the new group.
      ListViewItemsOriginal.Clear()
      For Each item As ListViewItem In lst_Images.Items
        ListViewItemsOriginal.Add(item)
      Next

      'Suche initiieren
      txtSearch_TextChanged(Nothing, Nothing)

    End Try

  End Sub

  Private Sub cboImageList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboImageList.SelectedIndexChanged

    FillImages()

  End Sub

  Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged

    'https://stackoverflow.com/questions/273693/show-only-the-filtered-items-in-winforms-listview
    Try

      ' EndUpdate sits in Finally so drawing resumes even if the rebuild throws.
      lst_Images.BeginUpdate()

      ' Text made only of spaces counts as empty and shows all items.
      If txtSearch.Text.Trim().Length = 0 Then

        ' The same ListViewItem instances from the snapshot are added again, and an item can
        ' belong to only one ListView, so Clear must come before re-adding.
        lst_Images.Items.Clear()
        For Each item In ListViewItemsOriginal
          lst_Images.Items.Add(item)
        Next
      Else

        lst_Images.Items.Clear()
        For Each item In ListViewItemsOriginal
          ' The match ignores case and is not trimmed, so leading or trailing spaces must match
          ' too. It searches the whole text, so typing "(7)" finds an icon by its number.
          If item.Text.ToLower().Contains(txtSearch.Text.ToLower()) Then
            lst_Images.Items.Add(item)
          End If
        Next
      End If

    Finally
      lst_Images.EndUpdate()
    End Try

  End Sub

  Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    ' Focus is set once the form is visible, so typing filters at once.
    txtSearch.Focus()

  End Sub

  Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    'Einstellungen des Programms speichern
    Dim objControls As New clsControls
    objControls.SaveFormStatus(Me, cAppTitle)

  End Sub

End Class
