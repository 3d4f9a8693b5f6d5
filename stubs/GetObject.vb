' Stand-in for the one member of VB's runtime that fails here: GetObject with no path attaches to a
' running program through the table of running objects, which Mono lacks, and so always raises
' error 429. In the global namespace, this module is bound ahead of Microsoft.VisualBasic.
Public Module RunningObjects
    ''' <summary>
    ''' For "Visio.Application" with no path, returns the running stand-in Visio while a drawing is
    ''' open; everything else goes to VB's own GetObject, which raises error 429 as on a machine
    ''' where Visio is not running.
    ''' </summary>
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If String.IsNullOrEmpty(PathName) AndAlso [Class] = "Visio.Application" Then
            Dim visio As Object = Microsoft.Office.Interop.Visio.Application.Running()
            If visio IsNot Nothing Then Return visio
        End If
        Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
    End Function
End Module
