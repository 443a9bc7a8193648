' Stand-in for the LightSwitch runtime: the details items and sets that generated code reaches
' through its entries and stubs. Only what the two parts, the host and the jobs call.

Namespace Microsoft.LightSwitch.Details.Framework.Base

    Public Delegate Sub DetailsCallback(Of D, T)(details As D, ByRef data As T, state As Object)

    Public Delegate Sub DetailsStub(Of D, T)(callback As DetailsCallback(Of D, T), details As D, state As Object)

    ''' <summary>Names one item of an owner's details.</summary>
    Public MustInherit Class DetailsEntry(Of D)
        Public ReadOnly Name As String

        Protected Sub New(name As String)
            Me.Name = name
        End Sub

        Friend MustOverride Function GetItem(details As D) As Object
    End Class

    ''' <summary>
    ''' An item (a property or method) of one owner's details. The item and its value are kept in
    ''' the owner's own Data field, which its entry reaches only through the owner's stub.
    ''' </summary>
    Public MustInherit Class DetailsItem(Of D, TItem As {DetailsItem(Of D, TItem, V), New}, V)
        Friend Owner As D
        Friend Name As String

        Public Structure Data
            Friend Item As TItem
            Friend Value As V
        End Structure

        Public Class Entry
            Inherits DetailsEntry(Of D)

            Private ReadOnly _stub As DetailsStub(Of D, Data)

            Public Sub New(name As String, stub As DetailsStub(Of D, Data))
                MyBase.New(name)
                _stub = stub
            End Sub

            ''' <summary>Runs action on the owner's Data field, making the item there on first use.</summary>
            Private Sub Access(details As D, action As DetailsCallback(Of D, Data))
                _stub(Sub(owner As D, ByRef data As Data, state As Object)
                          If data.Item Is Nothing Then
                              data.Item = New TItem()
                              data.Item.Owner = owner
                              data.Item.Name = Name
                          End If
                          action(owner, data, state)
                      End Sub, details, Nothing)
            End Sub

            Friend Overrides Function GetItem(details As D) As Object
                Dim item As TItem = Nothing
                Access(details, Sub(owner As D, ByRef data As Data, state As Object) item = data.Item)
                Return item
            End Function

            ''' <summary>The owner's value; where it has none yet and create is given, made there first.</summary>
            Friend Function GetValue(details As D, Optional create As Func(Of V) = Nothing) As V
                Dim value As V
                Access(details, Sub(owner As D, ByRef data As Data, state As Object)
                                    If data.Value Is Nothing AndAlso create IsNot Nothing Then data.Value = create()
                                    value = data.Value
                                End Sub)
                Return value
            End Function

            Friend Sub SetValue(details As D, value As V)
                Access(details, Sub(owner As D, ByRef data As Data, state As Object) data.Value = value)
            End Sub
        End Class
    End Class

    ''' <summary>The properties, commands or methods of one owner's details.</summary>
    Public MustInherit Class DetailsSet(Of D)
        Private _owner As D

        Protected Function GetItem(entry As DetailsEntry(Of D)) As Object
            Return entry.GetItem(_owner)
        End Function

        Friend Shared Function Create(Of TSet As {DetailsSet(Of D), New})(owner As Object) As TSet
            Dim result As New TSet()
            result._owner = DirectCast(owner, D)
            Return result
        End Function
    End Class

End Namespace
