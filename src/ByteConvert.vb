''' <summary>
''' Turns the structures in structs into the bytes sent on the socket and back.
''' </summary>
Public Module ByteConvert

    ''' <summary>The bytes of a structure of the given type, as long as the type is.</summary>
    Public Function ToBytes(ByVal value As Object, ByVal type As Type) As Byte()
        Dim bytes(Marshal.SizeOf(type) - 1) As Byte
        Dim handle As GCHandle = GCHandle.Alloc(bytes, GCHandleType.Pinned)
        Try
            Marshal.StructureToPtr(value, handle.AddrOfPinnedObject(), False)
        Finally
            handle.Free()
        End Try
        Return bytes
    End Function

    ''' <summary>The structure of the given type that the first bytes hold.</summary>
    Public Function ToStruct(ByVal bytes As Byte(), ByVal type As Type) As Object
        Dim handle As GCHandle = GCHandle.Alloc(bytes, GCHandleType.Pinned)
        Try
            Return Marshal.PtrToStructure(handle.AddrOfPinnedObject(), type)
        Finally
            handle.Free()
        End Try
    End Function

End Module
