''' <summary>
''' Stores entries as three parallel lists of item, value and ID, where one index across all three
''' lists is one entry. Add, AddRange, RemoveAt, RemoveRange and Clear change all three lists
''' together to keep them aligned, while the indexed properties read or write one list at a time.
''' ItemsValuesCollection, defined below, is a detached pair of one entry's item and value, built
''' anew on each read of ItemValue or sItemValue. The s-prefixed getters convert to String and
''' swallow any error, returning Nothing instead.
''' </summary>
Public Class ItemsValues
    Private _Item As New ArrayList
    Private _Value As New ArrayList
    Private _ID As New ArrayList
    ''' <summary>
    ''' Only the last entry is compared, so repeats that are not next to each other are accepted.
    ''' </summary>
    Public AvoidDoubleEntry As Boolean = True ' check if input is doubleEntry

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The lengths of the two collections are not compared. IDs get one "" for each item.
    ''' </summary>
    Public Sub New(ByVal mItemList As ICollection, ByVal mValueList As ICollection)
        _Item = New ArrayList(mItemList)
        _Value = New ArrayList(mValueList)
        _ID = ArrayList.Repeat("", _Item.Count)
    End Sub

    ''' <summary>
    ''' Each get builds a new pair, so changing its fields has no effect until it is assigned back.
    ''' The setter writes item and value but leaves the ID alone. A bad index throws here, unlike in
    ''' the s-properties.
    ''' </summary>
    Default public  Property ItemValue(ByVal Index as Int32) as ItemsValuesCollection
        get
            dim cValues as ItemsValuesCollection = New ItemsValuesCollection(_Item(index), _Value(index))
            Return cValues
        end get
        Set(ByVal Value as ItemsValuesCollection)
            _Item(index) = Value.Item
            _Value(index) = Value.Value
        End Set
    End Property

    Public Property Item(ByVal Index As Int32) As Object
        Get
            Item = _Item(Index)
        End Get
        Set(ByVal Value As Object)
            _Item(Index) = Value
        End Set
    End Property

    Public Property Value(ByVal Index As Int32) As Object
        Get
            Value = _Value(Index)
        End Get
        Set(ByVal Value As Object)
            _Value(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' A bad index, or an item that cannot become a String, makes the getter return Nothing; the
    ''' setter ignores a bad index.
    ''' </summary>
    Public Property sItem(ByVal Index As Int32) As String
        Get
            Try
                sItem = _Item(Index)
            Catch ex As Exception

            End Try
        End Get
        Set(ByVal Value As String)
            Try
                _Item(Index) = Value
            Catch ex As Exception

            End Try
        End Set
    End Property

    Public Property sValue(ByVal Index As Int32) As String
        Get
            Try
                sValue = _Value(Index)
            Catch ex As Exception

            End Try
        End Get
        Set(ByVal Value As String)
            Try
                _Value(Index) = Value
            Catch

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Both parts are converted to String first, which selects the String constructor of
    ''' ItemsValuesCollection. Unlike sItem, a failed conversion throws here.
    ''' </summary>
    Public Property sItemValue(ByVal Index As Int32) As ItemsValuesCollection
        Get
            Dim cValues As ItemsValuesCollection = New ItemsValuesCollection(CStr(_Item(Index)), CStr(_Value(Index)))
            Return cValues
        End Get
        Set(ByVal Value As ItemsValuesCollection)
            _Item(Index) = Value.Item
            _Value(Index) = Value.Value
        End Set
    End Property

    Public Property ID(ByVal Index As Int32) As Object
        Get
            ID = _ID(Index)
        End Get
        Set(ByVal Value As Object)
            _ID(Index) = Value
        End Set
    End Property

    Public Property sID(ByVal Index As Int32) As String
        Get
            Try
                sID = _ID(Index)
            Catch
            End Try
        End Get
        Set(ByVal Value As String)
            Try
                _ID(Index) = Value
            Catch ex As Exception

            End Try
        End Set
    End Property

    ''' <summary>
    ''' Returns -1 when the entry is rejected, otherwise the new entry's index, which is the same in
    ''' all three lists. Adding "a", "a" gives 0 then -1, while "a", "b", "a" gives 0, 1, 2.
    ''' </summary>
    Public Overridable Function Add(ByVal Item As Object, ByVal Value As Object, Optional ByVal ID As String = "") As Int32
        If AvoidDoubleEntry Then
            If Count() > 0 Then
                ' A late-bound = compares the last item with the new one.
                If _Item(_Item.Count - 1) = Item Then Return -1
            End If

        End If
        _Item.Add(Item)
        _ID.Add(ID)
        Return _Value.Add(Value)
    End Function
    ''' <summary>
    ''' Each element of c goes into all three lists, becoming the item, value and ID of one new
    ''' entry. AvoidDoubleEntry is not applied.
    ''' </summary>
    Public Overridable Function AddRange(ByVal c As ICollection)
        _Item.AddRange(c)
        _Value.AddRange(c)
        _ID.AddRange(c)

    End Function


    Public Overridable Sub Clear()
        _Item.Clear()
        _Value.Clear()
        _ID.Clear()
    End Sub

    Public Overridable Sub RemoveAt(ByVal Index As Int32)
        _Item.RemoveAt(Index)
        _Value.RemoveAt(Index)
        _ID.RemoveAt(Index)
    End Sub


    Public Overridable Sub RemoveRange(ByVal Index As Int32, ByVal Count As Int32)
        _Item.RemoveRange(Index, Count)
        _Value.RemoveRange(Index, Count)
        _ID.RemoveRange(Index, Count)
    End Sub

    ''' <summary>
    ''' Counted from the item list, which matches the other two as long as only the methods that
    ''' change all three lists change their sizes.
    ''' </summary>
    Public Overridable Function Count() As Int32
        Return _Item.Count
    End Function

    Public Function ItemsToArray() As Object
        ItemsToArray = _Item.ToArray()
    End Function

    ''' <summary>
    ''' ArrayList.ToArray(type) throws InvalidCastException when an element is not of that type.
    ''' </summary>
    Public Function ItemsToArray(ByVal type As Type) As System.Array
        ItemsToArray = _Item.ToArray(type)
    End Function

    Public Function ValuesToArray() As Object
        ValuesToArray = _Value.ToArray
    End Function

    Public Function ValuesToArray(ByVal type As Type) As System.Array
        ValuesToArray = _Value.ToArray(type)
    End Function

    Public Function IdsToArray() As Object
        IdsToArray = _ID.ToArray
    End Function

    Public Function IdsToArray(ByVal type As Type) As System.Array
        IdsToArray = _ID.ToArray(type)
    End Function

    ''' <summary>
    ''' Zero items give an empty array, because bufArr(-1) has no elements. An item that cannot
    ''' become a String is stored as "", and any other failure returns Nothing.
    ''' </summary>
    Public Function ItemsToStringArray() As String()

        Try
            Dim iCount As Int32
            Dim bufArr(_Item.Count - 1) As String
            For iCount = 0 To _Item.Count - 1
                Try
                    bufArr(iCount) = _Item(iCount)
                Catch
                    bufArr(iCount) = ""
                End Try

            Next
            ItemsToStringArray = bufArr
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same conversion as ItemsToStringArray, applied to values.
    ''' </summary>
    Public Function ValuesToStringArray() As String()
        Try
            Dim iCount As Int32
            Dim bufArr(_Value.Count - 1) As String
            For iCount = 0 To _Value.Count - 1
                Try
                    bufArr(iCount) = _Value(iCount)
                Catch
                    bufArr(iCount) = ""
                End Try

            Next
            ValuesToStringArray = bufArr
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Same conversion as ItemsToStringArray, applied to IDs.
    ''' </summary>
    Public Function IDsToStringArray() As String()
        Try
            Dim iCount As Int32
            Dim bufArr(_ID.Count - 1) As String
            For iCount = 0 To _ID.Count - 1
                Try
                    bufArr(iCount) = _ID(iCount)
                Catch
                    bufArr(iCount) = ""
                End Try

            Next
            IDsToStringArray = bufArr
        Catch ex As Exception

        End Try
    End Function

    Public Flag As Boolean
    Public TempFlag As Boolean
    Public Tag As String
End Class


''' <summary>
''' Holds one entry's item and value as objects, plus string copies read through sItem and sValue.
''' </summary>
Public Class ItemsValuesCollection
    Public Item As Object
    Public Value As Object
    Private _sItem As String
    Private _sValue As String

    Public Sub New(ByVal mItem As Object, ByVal mValue As Object)
        Item = mItem
        Value = mValue
        Try
            ' A value that cannot be converted to String leaves _sItem as Nothing while Item keeps
            ' the original.
            _sItem = mItem
        Catch ex As Exception

        End Try


        Try
            _sValue = mValue
        Catch ex As Exception

        End Try


    End Sub
    Public Sub New(ByVal mItem As String, ByVal mValue As String)
        _sItem = mItem
        _sValue = mValue
        Item = mItem
        ' sValue returns the _sValue set just above, so Value ends up equal to mValue.
        Value = sValue
    End Sub

    ''' <summary>
    ''' Typed Object but backed by a String, so an assigned value is converted, and one that cannot
    ''' be converted throws.
    ''' </summary>
    Public Property sItem As Object
        Get
            Return _sItem
        End Get
        Set(ByVal Value As Object)
            _sItem = Value
        End Set
    End Property
    Public Property sValue As Object
        Get
            Return _sValue
        End Get
        Set(ByVal Value As Object)
            _sValue = Value
        End Set
    End Property

End Class
