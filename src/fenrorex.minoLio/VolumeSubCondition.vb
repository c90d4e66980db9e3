''' <summary>
''' Holds nine current condition tables and a snapshot of them. The getters hand out the live
''' current tables, so callers edit them in place. A setter shares the caller's table rather than
''' copying it.
''' </summary>
Public Class VolumeSubCondition

    ''' <summary>
    ''' Snapshot of the nine sets. Only copyToHistory replaces its tables, always with clones. No
    ''' member returns this holder, so its tables are never Nothing.
    ''' </summary>
    Private _oldCondition As VolumeSubConditionData
    ''' <summary>
    ''' Live sets that the public properties read and write. IsChanged compares each of these tables
    ''' against the matching snapshot table.
    ''' </summary>
    Private _newCondition As VolumeSubConditionData

    ''' <summary>
    ''' Both holders start with nine empty tables of their own, so no set is Nothing until a setter
    ''' assigns Nothing.
    ''' </summary>
    Public Sub New()
        _oldCondition = New VolumeSubConditionData
        _newCondition = New VolumeSubConditionData
    End Sub

    ''' <summary>
    ''' 条件が変更されているかチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsChanged() As Boolean
        ' Sets 1 to 9 are checked in order, and the method returns at the first set whose
        ' isChangedSub call is True. Later sets are not examined.
        If isChangedSub(_newCondition.条件1, _oldCondition.条件1) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件2, _oldCondition.条件2) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件3, _oldCondition.条件3) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件4, _oldCondition.条件4) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件5, _oldCondition.条件5) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件6, _oldCondition.条件6) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件7, _oldCondition.条件7) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件8, _oldCondition.条件8) Then
            Return True
        End If
        If isChangedSub(_newCondition.条件9, _oldCondition.条件9) Then
            Return True
        End If
        ' Reached only when all nine isChangedSub calls returned False, that is, when each set had
        ' at least one compared key whose value differs from its snapshot.
        Return False
    End Function

    ''' <summary>
    ''' Walks only the current table's entries and looks each key up in the snapshot, so a key still
    ''' in the snapshot but removed from the current table is never compared. If the current table
    ''' is Nothing, the For Each throws.
    ''' </summary>
    Private Function isChangedSub(ByVal newConditon As Hashtable, ByVal oldCondition As Hashtable) As Boolean
        Dim hasChanged As Boolean
        ' Because baseFlag stays True, the Xor at the end returns the opposite of hasChanged.
        Dim baseFlag As Boolean = True
        hasChanged = False

        For Each de As DictionaryEntry In newConditon
            ' Keys absent from oldCondition are skipped, so adding a new key alone never sets
            ' hasChanged. Before the first copyToHistory the snapshot tables are empty, so nothing
            ' is compared.
            If oldCondition.Contains(de.Key) AndAlso Not (oldCondition(de.Key) = de.Value) Then
                ' Reached only when the key exists in both tables and the late-bound = finds the
                ' two values unequal. AndAlso keeps the lookup of an absent key from being
                ' evaluated.
                hasChanged = True
                ' Stops at the first difference. Hashtable enumeration order is not fixed, but the
                ' result is the same whichever differing key comes first.
                Exit For
            End If
        Next

        ' Example: with no differing value, True Xor False gives True. With one key holding 1 now
        ' and 0 in the snapshot, True Xor True gives False. On a fresh object nothing is compared,
        ' so IsChanged returns True at set 1.
        Return baseFlag Xor hasChanged
    End Function

    ''' <summary>
    ''' 現在の条件を履歴へコピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub copyToHistory()
        ' Each table is cloned so later edits to the current set leave the snapshot intact. A
        ' current set that was assigned Nothing makes this throw.
        _oldCondition.条件1 = CType(_newCondition.条件1.Clone, Hashtable)
        ' Sets are copied one at a time in order. If a later set is Nothing and throws, the sets
        ' copied before it stay replaced and the snapshot mixes old and new tables.
        _oldCondition.条件2 = CType(_newCondition.条件2.Clone, Hashtable)
        _oldCondition.条件3 = CType(_newCondition.条件3.Clone, Hashtable)
        _oldCondition.条件4 = CType(_newCondition.条件4.Clone, Hashtable)
        _oldCondition.条件5 = CType(_newCondition.条件5.Clone, Hashtable)
        _oldCondition.条件6 = CType(_newCondition.条件6.Clone, Hashtable)
        _oldCondition.条件7 = CType(_newCondition.条件7.Clone, Hashtable)
        _oldCondition.条件8 = CType(_newCondition.条件8.Clone, Hashtable)
        _oldCondition.条件9 = CType(_newCondition.条件9.Clone, Hashtable)
    End Sub

    ''' <summary>
    ''' Assigning here replaces only the current table. The snapshot keeps the table from the last
    ''' copyToHistory, so IsChanged compares the new table against it key by key.
    ''' </summary>
    Public Property 条件1() As Hashtable
        Get
            Return _newCondition.条件1
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件1 = value
        End Set
    End Property

    Public Property 条件2() As Hashtable
        Get
            Return _newCondition.条件2
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件2 = value
        End Set
    End Property

    Public Property 条件3() As Hashtable
        Get
            Return _newCondition.条件3
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件3 = value
        End Set
    End Property

    Public Property 条件4() As Hashtable
        Get
            Return _newCondition.条件4
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件4 = value
        End Set
    End Property

    Public Property 条件5() As Hashtable
        Get
            Return _newCondition.条件5
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件5 = value
        End Set
    End Property

    Public Property 条件6() As Hashtable
        Get
            Return _newCondition.条件6
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件6 = value
        End Set
    End Property

    Public Property 条件7() As Hashtable
        Get
            Return _newCondition.条件7
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件7 = value
        End Set
    End Property

    Public Property 条件8() As Hashtable
        Get
            Return _newCondition.条件8
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件8 = value
        End Set
    End Property

    ''' <summary>
    ''' Set 9 is compared last by IsChanged, so it is examined only when sets 1 to 8 all returned
    ''' False.
    ''' </summary>
    Public Property 条件9() As Hashtable
        Get
            Return _newCondition.条件9
        End Get
        Set(ByVal value As Hashtable)
            _newCondition.条件9 = value
        End Set
    End Property

End Class

''' <summary>
''' Plain holder for nine tables. All start empty and become Nothing only if a setter assigns
''' Nothing.
''' </summary>
Public Class VolumeSubConditionData

    ''' <summary>
    ''' Each field holds one set, and the properties below expose the field itself rather than a
    ''' copy.
    ''' </summary>
    Private _condition1 As Hashtable
    Private _condition2 As Hashtable
    Private _condition3 As Hashtable
    Private _condition4 As Hashtable
    Private _condition5 As Hashtable
    Private _condition6 As Hashtable
    Private _condition7 As Hashtable
    Private _condition8 As Hashtable
    Private _condition9 As Hashtable

    ''' <summary>
    ''' Every field gets a distinct instance, so editing one set never shows up in another.
    ''' </summary>
    Public Sub New()
        _condition1 = New Hashtable
        _condition2 = New Hashtable
        _condition3 = New Hashtable
        _condition4 = New Hashtable
        _condition5 = New Hashtable
        _condition6 = New Hashtable
        _condition7 = New Hashtable
        _condition8 = New Hashtable
        _condition9 = New Hashtable
    End Sub

    ''' <summary>
    ''' Stores the given reference as it is. The clones made in copyToHistory are what keep the
    ''' snapshot apart from the live tables.
    ''' </summary>
    Public Property 条件1() As Hashtable
        Get
            Return _condition1
        End Get
        Set(ByVal value As Hashtable)
            _condition1 = value
        End Set
    End Property

    Public Property 条件2() As Hashtable
        Get
            Return _condition2
        End Get
        Set(ByVal value As Hashtable)
            _condition2 = value
        End Set
    End Property

    Public Property 条件3() As Hashtable
        Get
            Return _condition3
        End Get
        Set(ByVal value As Hashtable)
            _condition3 = value
        End Set
    End Property

    Public Property 条件4() As Hashtable
        Get
            Return _condition4
        End Get
        Set(ByVal value As Hashtable)
            _condition4 = value
        End Set
    End Property

    Public Property 条件5() As Hashtable
        Get
            Return _condition5
        End Get
        Set(ByVal value As Hashtable)
            _condition5 = value
        End Set
    End Property

    Public Property 条件6() As Hashtable
        Get
            Return _condition6
        End Get
        Set(ByVal value As Hashtable)
            _condition6 = value
        End Set
    End Property

    Public Property 条件7() As Hashtable
        Get
            Return _condition7
        End Get
        Set(ByVal value As Hashtable)
            _condition7 = value
        End Set
    End Property

    Public Property 条件8() As Hashtable
        Get
            Return _condition8
        End Get
        Set(ByVal value As Hashtable)
            _condition8 = value
        End Set
    End Property

    Public Property 条件9() As Hashtable
        Get
            Return _condition9
        End Get
        Set(ByVal value As Hashtable)
            _condition9 = value
        End Set
    End Property

End Class
