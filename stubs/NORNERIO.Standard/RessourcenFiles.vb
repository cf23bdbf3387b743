' Stand-in for the maker's library NORNERIO.Standard: a few icons of each size group, each a blank
' placeholder picture embedded in this assembly as Images\<group>.<member>.png. eIcons32.Mail has
' no picture.
Imports System.Drawing

Namespace RessourcenFiles

  Public Enum eIcons16
    Add = 1
    Delete = 2
    Edit = 5
    Close = 7
    Save = 12
  End Enum

  Public Enum eIcons19
    Back = 3
    Forward = 4
    Refresh = 9
  End Enum

  Public Enum eIcons32
    Folder = 2
    Document = 6
    Mail = 7
    Printer = 11
  End Enum

  Public Enum eIcons64
    Info = 1
    Warning = 4
    [Error] = 8
  End Enum

  Public Enum eIcons
    Logo = 10
    Setup = 20
  End Enum

  Public Class clsRessourcen

    Public Function GetImage(eIcon As eIcons16) As Image
      Return LoadImage(eIcon)
    End Function

    Public Function GetImage(eIcon As eIcons19) As Image
      Return LoadImage(eIcon)
    End Function

    Public Function GetImage(eIcon As eIcons32) As Image
      Return LoadImage(eIcon)
    End Function

    Public Function GetImage(eIcon As eIcons64) As Image
      Return LoadImage(eIcon)
    End Function

    Public Function GetImage(eIcon As eIcons) As Image
      Return LoadImage(eIcon)
    End Function

    ''' <summary>
    ''' Finds the picture by group (the enum's name without its "e") and member name; Nothing where
    ''' there is none.
    ''' </summary>
    Private Function LoadImage(eIcon As [Enum]) As Image

      Dim sName As String = eIcon.GetType().Name.Substring(1) & "." & eIcon.ToString() & ".png"

      Using objStream As IO.Stream = GetType(clsRessourcen).Assembly.GetManifestResourceStream(sName)
        If objStream Is Nothing Then Return Nothing
        Using objImage As Image = Image.FromStream(objStream)
          Return New Bitmap(objImage)
        End Using
      End Using

    End Function

  End Class

End Namespace
