''' <summary>
''' Watches the keys released in the form for Up Up Down Down Left Right Left Right B A, the
''' sequence that opens the manual rename controls.
''' </summary>
Public Class KonamiCode
    Private Shared ReadOnly Sequence() As Keys = {Keys.Up, Keys.Up, Keys.Down, Keys.Down, Keys.Left, Keys.Right, Keys.Left, Keys.Right, Keys.B, Keys.A}
    Private Shared ReadOnly LastKeys As New List(Of Keys)

    ''' <summary>
    ''' True when Key completes the sequence, i.e. the last ten keys released are the sequence.
    ''' </summary>
    Public Shared Function IsCompletedBy(ByVal Key As Keys) As Boolean
        LastKeys.Add(Key)
        If LastKeys.Count > Sequence.Length Then LastKeys.RemoveAt(0)
        Return LastKeys.SequenceEqual(Sequence)
    End Function
End Class
