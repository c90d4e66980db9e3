' Adds to RangeData a settable display number, DispConditionNo, and a read-only IsDispCondition
' that is True exactly when that number is 1 or 2; 0, 3, negative and all other values give False.
Imports fenrorex.telmeRa.TSConstants

Public Class ConditionData
    Inherits RangeData

    Private _IsdispCondition As Boolean           '絞込みボタン表示フラグ
    Private _dispConditionNo As Integer           '絞込みボタン表示フラグ詳細

    Public ReadOnly Property IsDispCondition As Boolean
        Get
            Return IIf(_dispConditionNo = 1 _
                       Or _dispConditionNo = 2, True, False)
        End Get
    End Property

    Public Property DispConditionNo As Integer
        Get
            Return _dispConditionNo
        End Get
        Set(value As Integer)
            _dispConditionNo = value
        End Set
    End Property

End Class
