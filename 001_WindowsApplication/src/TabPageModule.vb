''' <summary>
''' Hides and shows tab pages by name. A hidden page is taken out of its TabControl and remembered
''' for that TabControl, so that ShowTabPage can put it back. Also compiled into 002 (CALSAZA).
''' </summary>
Public Module TabPageModule

    Private HiddenPages As New Dictionary(Of TabControl, List(Of TabPage))

    Private Function Hidden(ByVal tc As TabControl) As List(Of TabPage)
        If Not HiddenPages.ContainsKey(tc) Then
            HiddenPages(tc) = New List(Of TabPage)
            AddHandler tc.Disposed, Sub() HiddenPages.Remove(tc)
        End If
        Return HiddenPages(tc)
    End Function

    ''' <summary>Forgets the pages remembered as hidden for tc.</summary>
    Public Sub ClearTabPage(ByVal tc As TabControl)
        Hidden(tc).Clear()
    End Sub

    ''' <summary>Removes the page called name from tc and remembers it; nothing if it is not shown.</summary>
    Public Sub HideTabPage(ByVal tc As TabControl, ByVal name As String)
        If Not tc.TabPages.ContainsKey(name) Then Exit Sub
        Dim page As TabPage = tc.TabPages(name)
        Hidden(tc).Add(page)
        tc.TabPages.Remove(page)
    End Sub

    ''' <summary>
    ''' Puts the hidden page called name back into tc at index (-1 or past the end appends it);
    ''' nothing if it is not hidden.
    ''' </summary>
    Public Sub ShowTabPage(ByVal tc As TabControl, ByVal name As String, ByVal index As Integer)
        Dim page As TabPage = Hidden(tc).Find(Function(t) String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase))
        If page Is Nothing Then Exit Sub
        Hidden(tc).Remove(page)
        If index < 0 OrElse index >= tc.TabPages.Count Then
            tc.TabPages.Add(page)
        Else
            tc.TabPages.Insert(index, page)
        End If
    End Sub

End Module
