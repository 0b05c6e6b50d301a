Imports System.Collections
''' <summary>
''' Wraps DictionaryBase so that the indexer, Add, ContainsKey and Remove all lowercase the key
''' first, making lookups case-insensitive; for example Add("Pump", x) followed by Item("PUMP")
''' finds x. A Nothing key throws at ToLower before reaching the store.
''' </summary>
<Serializable()>
Public Class EFloDictionary(Of TValue)
    Inherits DictionaryBase

    Public Default Property Item(ByVal key As String) As TValue
        Get
            ' A missing key returns Nothing from the underlying Hashtable rather than throwing.
            Return Dictionary.Item(key.ToLower())
        End Get
        Set(ByVal Value As TValue)
            Dictionary.Item(key.ToLower()) = Value
        End Set
    End Property

    ' Work with keys
    Public ReadOnly Property Keys() As ICollection
        Get
            ' Keys come back in their stored lowercase form, not as callers first spelled them.
            Return Dictionary.Keys
        End Get
    End Property

    ' Collection of Values
    Public ReadOnly Property Values() As ICollection
        Get
            Return Dictionary.Values
        End Get
    End Property

    ' Add new element
    Public Sub Add(ByVal key As String, ByVal obj As TValue)
        ' Throws if a key differing only in case already exists, because both lower to the same
        ' stored key.
        Dictionary.Add(key.ToLower(), obj)
    End Sub

    ' Does key exist?
    Public Function ContainsKey(ByVal key As String) As Boolean
        Return Dictionary.Contains(key.ToLower())
    End Function

    ' Remove an element from the dictionary
    Public Sub Remove(ByVal key As String)
        Dictionary.Remove(key.ToLower())
    End Sub

End Class
