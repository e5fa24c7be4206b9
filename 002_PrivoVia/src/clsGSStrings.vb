''' <summary>
''' Keeps an ordered list of strings that grows by one slot for each accepted Add, and can refuse
''' entries that match an existing one regardless of letter case. ListCnt reports how many are
''' stored and GetValue reads by zero-based position.
''' </summary>
Class clsGSStrings
  Private mList As String()
  Private mListCnt As Integer
  Private mUnique As Boolean

  Friend Property Unique As Boolean
    Get
      Return mUnique
    End Get
    Set(value As Boolean)
      mUnique = value
    End Set
  End Property

  Friend ReadOnly Property ListCnt As Integer
    Get
      Return mListCnt
    End Get
  End Property

  ''' <summary>
  ''' Returns False only when Unique is on and a case-insensitive match already exists. Each
  ''' accepted string triggers a ReDim Preserve, which copies the whole array.
  ''' </summary>
  Friend Function Add(ByVal argString As String) As Boolean
    If mUnique Then
      If IsUnique(argString) Then
        mListCnt += 1
        ReDim Preserve mList(0 To mListCnt - 1)
        mList(mListCnt - 1) = argString
        Add = True
      Else
        Add = False
      End If
    Else
      mListCnt += 1
      ReDim Preserve mList(0 To mListCnt - 1)
      mList(mListCnt - 1) = argString
      Add = True
    End If
  End Function

  Private Function IsUnique(ByVal argString As String) As Boolean
    Dim bolIsUnique As Boolean
    Dim intIndex As Integer

    bolIsUnique = True
    For intIndex = 0 To mListCnt - 1
      If UCase(mList(intIndex)) = UCase(argString) Then
        bolIsUnique = False
        Exit For
      End If
    Next intIndex
    Return bolIsUnique
  End Function

  Friend Function GetValue(ByVal argIndex As Integer) As String
    Return mList(argIndex)
  End Function

End Class
