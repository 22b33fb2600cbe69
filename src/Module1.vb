''' <summary>
''' State shared by Form1 and the multientry dialog for multi-entry fields.
''' </summary>
Module Module1

    ' Column indexes of the merge list rows chosen as multi-entry fields; z counts them.
    Public entryarray() As String
    Public z As Integer
    Public entryindex As String
    ' True once a multi-entry field has been chosen; boolcomplete once an output file is written.
    Public booltest As Boolean
    Public boolcomplete As Boolean
    ' The merge list row the multientry dialog works on.
    Public newitem As ListViewItem

End Module
