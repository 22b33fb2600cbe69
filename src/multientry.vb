' Records one entry value for the rest of the program and shows characters picked by numeric code.
' Button1 reads the third subitem of the shared newitem and stores it in the shared entryarray,
' using the shared counter z. It then sets booltest and closes, while Button2 closes without
' storing anything. On load and on each selection change, two combo boxes offer codes 001 to 255,
' and their text boxes show the matching character.
Imports System.Windows.Forms
Public Class multientry

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' When boolcomplete is set, the array restarts with one element at index 0. Otherwise the
        ' value is appended at index z, so z must equal the current element count.
        If boolcomplete = True Then
            z = 0

            entryindex = newitem.SubItems(2).Text
            ReDim entryarray(z)
            entryarray(z) = entryindex
            z = z + 1
            booltest = True
            ' Clearing the flag makes later clicks append to the array instead of restarting it.
            boolcomplete = False
        Else

            entryindex = newitem.SubItems(2).Text

            ReDim Preserve entryarray(z)
            entryarray(z) = entryindex
            z = z + 1
            booltest = True
        End If
        Me.Close()
    End Sub
    Private Sub multientry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim p As Long
        Dim m As String
        Dim d As Long
        Dim n As String
        ' Codes are zero-padded to three digits, so the chosen text still converts back to a
        ' number.
        For p = 1 To 255
            cboprevmultidel.Items.Add(Format(p, "000"))
        Next
        cboprevmultidel.Text = "059"
        m = cboprevmultidel.Text
        ' The text "059" is implicitly converted to 59, and Chr returns the character with that
        ' code.
        txtprevval.Text = Chr(m).ToString
        For d = 1 To 255
            cbonewmultidel.Items.Add(Format(d, "000"))
        Next
        cbonewmultidel.Text = "059"
        n = cbonewmultidel.Text
        txtnewval.Text = Chr(n).ToString
    End Sub

    Private Sub cboprevmultidel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboprevmultidel.SelectedIndexChanged
        Dim m As String
        m = cboprevmultidel.Text
        Select Case m
            Case "*****"
                txtprevval.Text = ""
                txtprevval.Focus()
            Case Else
                ' This uses the same string-to-number conversion as on load; text that is not
                ' numeric would make the conversion fail.
                txtprevval.Text = Chr(m).ToString
        End Select

    End Sub

    Private Sub cbonewmultidel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbonewmultidel.SelectedIndexChanged
        Dim m As String
        m = cbonewmultidel.Text
        Select Case m
            Case "*****"
                txtnewval.Text = ""
                txtnewval.Focus()
            Case Else
                txtnewval.Text = Chr(m).ToString
        End Select
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This leaves entryarray, z and booltest unchanged.
        Me.Close()
    End Sub
End Class
