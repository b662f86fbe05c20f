Imports GalviLix

''' <summary>
''' At start the games load in list order with one image each, all three server ids are present, and
''' the version label is set.
''' </summary>
Public Class StartTests
    <Fact>
    Sub StartLoadsTheListsAndShowsHome()
        Dim form = Start()
        Run(form, Sub()
                      Assert.Same(form.Tab1, form.TabControl2.SelectedTab)
                      Assert.Equal({"Star Raiders", "Deep Mine Expedition Under Stone", "Castle Siege: The Long Night of the Iron Crown"}, form.ListView2.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
                      Assert.Equal(3, form.ImageList1.Images.Count)
                      ' Sorted first, so the order autoId holds the ids in isn't checked.
                      Assert.Equal({11, 12, 13}, form.autoId.Cast(Of Integer).OrderBy(Function(i) i))
                      Assert.Equal("ValviVia 1.0", form.Label31.Text)
                  End Sub)
        Close(form)
    End Sub
End Class
