Namespace Global.System_Ninja
    ''' <summary>
    ''' Shared helpers of the program: translation of every shown text, sorting of a list by a
    ''' clicked column, and saving a list to a text file.
    ''' </summary>
    Public Module API
        Dim translations As Dictionary(Of String, String)

        ''' <summary>
        ''' Returns the text's translation from language.txt beside the program, one
        ''' "English text=translated text" a line, read once. A text with no line, or no file at
        ''' all, comes back unchanged.
        ''' </summary>
        Public Function translate_string(ByVal text As String) As String
            If translations Is Nothing Then
                translations = New Dictionary(Of String, String)
                Dim file As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "language.txt")
                If IO.File.Exists(file) Then
                    For Each line As String In IO.File.ReadAllLines(file)
                        Dim pair() As String = line.Split(New Char() {"="c}, 2)
                        If pair.Length = 2 Then translations(pair(0)) = pair(1)
                    Next
                End If
            End If
            If translations.ContainsKey(text) Then Return translations(text)
            Return text
        End Function

        ''' <summary>
        ''' Sorts the rows by the text of the clicked column. A second click on the same column
        ''' reverses the order.
        ''' </summary>
        Public Sub sort_plugin_listview(ByVal lv As ListView, ByVal e As ColumnClickEventArgs)
            Dim sorter As ColumnSorter = TryCast(lv.ListViewItemSorter, ColumnSorter)
            If sorter IsNot Nothing AndAlso sorter.Column = e.Column Then
                sorter.Descending = Not sorter.Descending
            Else
                sorter = New ColumnSorter With {.Column = e.Column}
                lv.ListViewItemSorter = sorter
            End If
            lv.Sort()
        End Sub

        ''' <summary>
        ''' Asks for a text file and writes one line a row, the row's column texts separated by
        ''' tabs. Cancel writes nothing.
        ''' </summary>
        Public Sub save_listview_to_log(ByVal lv As ListView)
            Using dialog As New SaveFileDialog
                dialog.Filter = "Text files (*.txt)|*.txt"
                If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
                Dim lines As New List(Of String)
                For Each i As ListViewItem In lv.Items
                    Dim texts As New List(Of String)
                    For Each s As ListViewItem.ListViewSubItem In i.SubItems
                        texts.Add(s.Text)
                    Next
                    lines.Add(String.Join(vbTab, texts))
                Next
                IO.File.WriteAllLines(dialog.FileName, lines)
            End Using
        End Sub

        Private Class ColumnSorter
            Implements IComparer

            Public Column As Integer
            Public Descending As Boolean

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Dim result As Integer = String.Compare(CType(x, ListViewItem).SubItems(Column).Text, CType(y, ListViewItem).SubItems(Column).Text)
                If Descending Then Return -result
                Return result
            End Function
        End Class
    End Module
End Namespace
