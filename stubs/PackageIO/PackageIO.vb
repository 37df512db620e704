' Stands in for the PackageIO binary reader/writer library, which no package registry serves:
' only the members that src/Form1.vb calls, reading and writing a FileStream least significant byte first.

Public Enum Endian
    Little
End Enum

' The file, position and close that Reader and Writer share; Position counts from the offset given.
Public MustInherit Class PackageStream

    Protected ReadOnly file As IO.FileStream
    Private ReadOnly offset As Long

    Protected Sub New(ByVal path As String, ByVal offset As Long, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare)
        file = New IO.FileStream(path, mode, access, share)
        Me.offset = offset
    End Sub

    Public Property Position() As Long
        Get
            Return file.Position - offset
        End Get
        Set(ByVal value As Long)
            file.Position = value + offset
        End Set
    End Property

    Public Sub Close(ByVal closeStream As Boolean, ByVal flush As Boolean)
        If flush Then file.Flush()
        If closeStream Then file.Close()
    End Sub
End Class

Public Class Reader
    Inherits PackageStream

    Public Sub New(ByVal path As String, ByVal endian As Endian, ByVal offset As Long, ByVal access As IO.FileAccess, ByVal share As IO.FileShare)
        MyBase.New(path, offset, IO.FileMode.Open, access, share)
    End Sub

    ' Throws EndOfStreamException where fewer than 4 bytes are left.
    Public Function ReadUInt32() As UInteger
        Return New IO.BinaryReader(file).ReadUInt32()
    End Function
End Class

Public Class Writer
    Inherits PackageStream

    Public Sub New(ByVal path As String, ByVal endian As Endian, ByVal offset As Long, ByVal mode As IO.FileMode, ByVal access As IO.FileAccess, ByVal share As IO.FileShare)
        MyBase.New(path, offset, mode, access, share)
    End Sub

    Public Sub WriteUInt32(ByVal value As UInteger)
        Call New IO.BinaryWriter(file).Write(value)
    End Sub

    Public Sub Flush()
        file.Flush()
    End Sub
End Class
