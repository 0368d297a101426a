' Declares only signatures and one data structure, with no logic: delegates for handlers that take
' status text, counts, sizes, flags or an index with text, and slopeInfo, which bundles two
' coefficients, a count and a start and end index. A method can be bound to one of these delegates
' with AddressOf only if its parameters match the delegate exactly, including ByVal versus ByRef.
#Region "Delegate Declaration"

Friend Delegate Sub closeMeCallBack()
Friend Delegate Sub startDownloadCallBack()
Friend Delegate Sub updateLblStatusCallback(ByVal mes As String)
Friend Delegate Sub inRecCntCallBack()
Friend Delegate Sub bufferStateCallBack(ByVal bufferSize As Integer)
Friend Delegate Sub commPortCallBack(ByVal bufferSize As Integer)
Friend Delegate Sub cmdDownloadCallBack(ByVal state As Boolean)
Friend Delegate Sub LoggingCallBack(ByVal status As Boolean)
Friend Delegate Sub comStatusCallBack(ByVal mes As String)
Friend Delegate Sub startDownloadBack()
Friend Delegate Sub updatecursorCallback()
Friend Delegate Sub updateWBversionCallBack(ByVal mes As String)


#End Region

Structure slopeInfo
  Friend a As Double
  ''' <summary>
  ''' a is Double but b is Single, so b keeps roughly 7 significant digits against about 15 to 16
  ''' for a.
  ''' </summary>
  Friend b As Single
  Public n As Integer
  Friend startidx As Integer
  Friend endIdx As Integer

End Structure

#Region "PMTK CallbackDeclarations"
Friend Delegate Sub inRecCntCallBack_2(ByVal recordNum As Integer, ByVal blockCount As Integer)

''' <summary>
''' mes is ByRef, so a handler bound here can reassign the string, and the caller sees the new value
''' once the call returns.
''' </summary>
Friend Delegate Sub pmtk001CallBackFO(ByVal idx As Integer, ByRef mes As String)
Friend Delegate Sub pmtk182CallBack(ByVal idx As Integer, ByRef mes As String)
Friend Delegate Sub endDownloadCallBack()
Friend Delegate Sub updateDataViewCallBack()


#End Region

#Region "PTSI Decarations"
Friend Delegate Sub ptsi002CallBack(ByVal mes As String)
Friend Delegate Sub errorCountCallBack(ByVal mes As String)
Friend Delegate Sub taskStateCallBack(ByVal state As Short)
Friend Delegate Sub ptsi760CallBack(ByVal idx As Integer, ByRef mes As String)
Friend Delegate Sub recordCountCallBack(ByVal mes As String)
Friend Delegate Sub memUsedCallBack(ByVal mes As String)

Friend Delegate Sub promptCallBack(ByVal mes As String)
Friend Delegate Sub commQueueCallBack(ByVal queueSize As Integer, ByVal MaxQueueSize As Integer)
Friend Delegate Sub configErrorCallBack(ByVal mode As Short, ByVal value As Short)


#End Region

#Region "GPS Declarations"

''' <summary>
''' As with the PMTK delegates, info is ByRef and can be reassigned by the handler.
''' </summary>
Friend Delegate Sub GPRMCCallBack(ByVal x As Integer, ByRef info As String)
Friend Delegate Sub GPGSVCallBack(ByVal x As Integer, ByRef info As String)
Friend Delegate Sub GPGGACallBack(ByVal x As Integer, ByRef info As String)
Friend Delegate Sub GPGSACallBack(ByVal x As Integer, ByRef info As String)
Friend Delegate Sub GPVTGCallBack(ByVal x As Integer, ByRef info As String)

#End Region
