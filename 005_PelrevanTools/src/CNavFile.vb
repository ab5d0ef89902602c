' Pairs a file path with a window handle and an optional tree node. Equality and hashing depend
' only on the handle, so each window counts once in hash-based collections whatever its path. Dir
' and FileName are derived from Path on every read.
Imports System.IO
Imports System.Windows.Forms

Public Class CNavFile
    Implements IEquatable(Of CNavFile)
    Public Property Path As String
    ''' <summary>
    ''' Recomputed from the current Path each time, so changing Path changes Dir and FileName
    ''' without any other update.
    ''' </summary>
    Public ReadOnly Property Dir As String
        Get
            Return System.IO.Path.GetDirectoryName(Path)
        End Get
    End Property

    Public ReadOnly Property FileName As String
        Get
            Return System.IO.Path.GetFileName(Path)
        End Get
    End Property

    Public ReadOnly hwnd As IntPtr
    Sub New(Path As String, hwnd As IntPtr)
        Me.hwnd = hwnd
        Me.Path = Path
    End Sub

    ''' <summary>
    ''' Compares handles only and ignores Path, so two instances with the same hwnd but different
    ''' paths are equal.
    ''' </summary>
    Public Overloads Function Equals(other As CNavFile) As Boolean Implements IEquatable(Of CNavFile).Equals

        Dim b As Boolean
        If other Is Nothing Then
            b = False
        Else
            b = other.hwnd = hwnd
        End If

        Return b
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        Dim b As Boolean
        Dim other = TryCast(obj, CNavFile)
        Dim bnull = obj Is Nothing
        If other Is Nothing OrElse bnull Then
            b = False
        Else
            b = Equals(other)
        End If
        Return b
    End Function

    ''' <summary>
    ''' Hashes the handle alone, matching Equals, so editing Path does not change an item's slot in
    ''' a HashSet or Dictionary.
    ''' </summary>
    Public Overrides Function GetHashCode() As Integer
        Return hwnd.GetHashCode()
    End Function

    Public Property node As TreeNode

End Class
