''' <summary>
''' Keeps a named byte field with a default value and a map from byte values to labels;
''' AddBitFieldValue fills the map and BindingSource exposes it for binding.
''' </summary>
Public Class BitField

    Public ReadOnly Property FieldName As String

    Public Property DataSourceDictionary As Dictionary(Of Byte, String)

    Public ReadOnly Property DefaultValue As Byte

    Public ReadOnly Property BindingSource As BindingSource
        Get
            ' Each read builds a new BindingSource over the same dictionary.
            Return New BindingSource(Me.DataSourceDictionary, Nothing)
        End Get
    End Property

    Public Sub New(ByRef fieldName As String, ByRef defaultValue As Byte)
        Me._FieldName = fieldName
        Me._DefaultValue = defaultValue
        Me.DataSourceDictionary = New Dictionary(Of Byte, String)
    End Sub

    Public Sub AddBitFieldValue(ByRef digitalValue As Byte, ByRef enumString As String)
        ' Dictionary.Add throws on a duplicate key, so each byte value can be added only once.
        Me.DataSourceDictionary.Add(digitalValue, enumString)
    End Sub

End Class
