''' <summary>
''' Declares a keyed cache whose entries carry a lifetime, are read back as a requested type, and
''' can be removed selectively or wholesale.
''' </summary>
Public Interface ICacheManager

    Function [Get](Of T)(ByVal key As String) As T

    Sub [Set](ByVal key As String, ByVal data As Object, ByVal cacheTime As Integer)

    Function IsSet(ByVal key As String) As Boolean

    Sub Remove(ByVal key As String)

    Sub RemoveByPattern(ByVal pattern As String)
    Sub Clear()

End Interface
