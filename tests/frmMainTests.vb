Imports System.Drawing
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Drives the real frmMain as the program starts it, reaching its controls by name. The expected
''' texts are the stand-in library's icons: "Name (value)", with the size where the picture is not
''' of its group's size (Close is 20 x 20 in Icons16). Mail in Icons32 has no picture and is not listed.
''' </summary>
Public Class frmMainTests

  Private Shared Function ItemTexts(frm As Form) As String
    Dim lst As ListView = frm.Controls("lst_Images")
    Return String.Join("|", lst.Items.Cast(Of ListViewItem).Select(Function(objItem) objItem.Text))
  End Function

  <Fact>
  Public Sub StartListsIcons16WithNameNumberAndPicture()
    Using frm As New frmMain
      Dim cbo As ComboBox = frm.Controls("cboImageList")
      Dim lst As ListView = frm.Controls("lst_Images")

      Assert.Equal("melrevik RessourcenViewer", frm.Text)
      Assert.Equal({"Icons16", "Icons19", "Icons32", "Icons64", "Icons"}, cbo.Items.Cast(Of String))
      Assert.Equal("Icons16", cbo.Text)
      Assert.Equal("Add (1)|Delete (2)|Edit (5)|Close (7) (20 x 20)|Save (12)", ItemTexts(frm))
      Assert.Equal(5, lst.SmallImageList.Images.Count)
      Assert.Equal(New Size(16, 16), lst.SmallImageList.ImageSize)
      Assert.Equal(3, lst.Items(3).ImageIndex)
    End Using
  End Sub

  <Theory>
  <InlineData("Icons19", 19, 16, "Back (3)|Forward (4)|Refresh (9)")>
  <InlineData("Icons32", 32, 32, "Folder (2)|Document (6)|Printer (11)")>
  <InlineData("Icons64", 64, 64, "Info (1)|Warning (4)|Error (8)")>
  <InlineData("Icons", 128, 128, "Logo (10)|Setup (20)")>
  Public Sub ChoosingAGroupListsItsIcons(sGroup As String, iWidth As Integer, iHeight As Integer, sTexts As String)
    Using frm As New frmMain
      Dim cbo As ComboBox = frm.Controls("cboImageList")
      Dim lst As ListView = frm.Controls("lst_Images")

      cbo.SelectedItem = sGroup

      Assert.Equal(sTexts, ItemTexts(frm))
      Assert.Equal(New Size(iWidth, iHeight), lst.LargeImageList.ImageSize)
      Assert.Equal(lst.Items.Count, lst.LargeImageList.Images.Count)
      Assert.Equal(Enumerable.Range(0, lst.Items.Count), lst.Items.Cast(Of ListViewItem).Select(Function(objItem) objItem.ImageIndex))
    End Using
  End Sub

  <Fact>
  Public Sub SearchFiltersIgnoringCaseAndHoldsAfterAChangeOfGroup()
    Using frm As New frmMain
      Dim cbo As ComboBox = frm.Controls("cboImageList")
      Dim txt As TextBox = frm.Controls("txtSearch")

      txt.Text = "CLOSE"
      Assert.Equal("Close (7) (20 x 20)", ItemTexts(frm))
      txt.Text = "(12)"
      Assert.Equal("Save (12)", ItemTexts(frm))
      txt.Text = "   "
      Assert.Equal("Add (1)|Delete (2)|Edit (5)|Close (7) (20 x 20)|Save (12)", ItemTexts(frm))
      txt.Text = "nothing"
      Assert.Equal("", ItemTexts(frm))
      txt.Text = "RE"
      cbo.SelectedItem = "Icons19"
      Assert.Equal("Refresh (9)", ItemTexts(frm))
    End Using
  End Sub

  <Fact>
  Public Sub WindowComesBackAtItsPositionAndSize()
    ' Two rounds, so that a place saved by an earlier run cannot pass for this one.
    For Each objBounds As Rectangle In {New Rectangle(120, 80, 640, 480), New Rectangle(60, 40, 700, 520)}
      Using frm As New frmMain
        frm.Show()
        frm.Bounds = objBounds
        frm.Close()
      End Using

      Using frm As New frmMain
        frm.Show()
        Assert.Equal(objBounds, frm.Bounds)
      End Using
    Next
  End Sub

End Class
