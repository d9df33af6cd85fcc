Namespace Localization
Partial Friend Module ResourceStrings
	
	''' <summary>
	''' Each property here is a Friend, read-only accessor, so it can be read anywhere in the same
	''' assembly but never assigned; as a Module member it is implicitly Shared and needs no
	''' instance. No field stores the result, so the text is produced anew on every read.
	''' </summary>
	Friend ReadOnly Property StringResource01() As String
		Get
			' Control flows in two steps: the integer literal goes to
			' ResourceKeys.StringTable.cnt2vprmmL, then that result and the shared
			' _resourceCulture value go to StringDecoder.GetString, whose return value is handed
			' straight back to the caller. For this property the trace is 16390 into cnt2vprmmL,
			' then its result with _resourceCulture into GetString.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16390), _resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' Same shape as StringResource01, with 16428 in place of 16390. The two differ only in that
	''' literal, so the text a property yields depends on its number and on _resourceCulture at the
	''' moment of reading, not on the property's name or position.
	''' </summary>
	Friend ReadOnly Property StringResource02() As String
		Get
			' Nothing here catches exceptions, so any failure raised inside cnt2vprmmL or
			' GetString reaches whatever code read the property.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16428), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource03() As String
		Get
			' The arguments rise in declaration order but not by a fixed step: 16390, 16428 and
			' 16468 are 38 and then 40 apart. A new property's argument therefore cannot be worked
			' out by adding a constant to its neighbour's.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16468), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource04() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16506), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource05() As String
		Get
			' Because _resourceCulture is read again on every access, two reads of this property
			' with a change to that value between them can return different text. Reading several
			' properties under one unchanged _resourceCulture keeps their results consistent with
			' each other.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16542), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource06() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16574), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource07() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16614), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource08() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16646), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource09() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16676), _resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' Renaming or reordering these properties leaves their output unchanged, because each result
	''' follows only from the literal passed to cnt2vprmmL together with _resourceCulture.
	''' </summary>
	Friend ReadOnly Property StringResource10() As String
		Get
			' The step from the previous argument here is 16722 - 16676 = 46, wider than the 30 to
			' 40 seen just before it. When editing, copy the literal exactly rather than
			' recomputing it.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16722), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource11() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16754), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource12() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16790), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource13() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16822), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource14() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16856), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource15() As String
		Get
			' Each property carries its own literal and no index is shared between properties, so
			' editing 16890 changes only what StringResource15 returns.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16890), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource16() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16926), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource17() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(16968), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource18() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17008), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource19() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17044), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource20() As String
		Get
			' Both calls are repeated on every read. Code that reads this property inside a loop
			' can take the value into a local once, provided _resourceCulture is not expected to
			' change during the loop.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17084), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource21() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17120), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource22() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17156), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource23() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17190), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource24() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17224), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource25() As String
		Get
			' The step into 17270 is 46, while the step before it, 17190 to 17224, is 34. This is
			' one more case of the irregular spacing between neighbouring arguments.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17270), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource26() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17312), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource27() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17356), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource28() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17398), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource29() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17442), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource30() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17486), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource31() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17530), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource32() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17570), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource33() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17606), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource34() As String
		Get
			' From StringResource33 through StringResource40 the arguments climb in equal steps of
			' 30 (17606, 17636, ... 17816). Even so, the step to StringResource41 is not 30, so a
			' regular run cannot be extended by pattern.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17636), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource35() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17666), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource36() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17696), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource37() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17726), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource38() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17756), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource39() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17786), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource40() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17816), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource41() As String
		Get
			' The step from 17816 to 17872 is 56, the widest gap between any two neighbouring
			' properties in this module.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17872), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource42() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17910), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource43() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17950), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource44() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(17990), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource45() As String
		Get
			' The step from 17990 to 18012 is 22, among the narrowest gaps. It shows that
			' consecutive literals can sit close together as well as far apart.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18012), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource46() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18058), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource47() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18088), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource48() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18122), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource49() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18168), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource50() As String
		Get
			' This getter has the same two-call path as every other property here: the literal
			' 18214 is resolved through cnt2vprmmL and then decoded with the current
			' _resourceCulture.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18214), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource51() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18266), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource52() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18306), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource53() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18344), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource54() As String
		Get
			' 18344 to 18364 is a step of 20, the smallest gap between neighbouring arguments in
			' the module.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18364), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource55() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18398), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource56() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18436), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource57() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18470), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource58() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18504), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource59() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18536), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource60() As String
		Get
			' Every literal in this module falls between 16390 and 19150. Each argument is
			' distinct and larger than the one before it, and 18568 keeps that order.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18568), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource61() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18612), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource62() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18652), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource63() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18682), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource64() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18712), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource65() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18742), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource66() As String
		Get
			' No argument is validated before the call. Whatever cnt2vprmmL does with a value it
			' does not expect is what a reader of this property sees.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18784), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource67() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18816), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource68() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18856), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource69() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18882), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource70() As String
		Get
			' The step into 18910 is 28, and the step into 18952 that follows is 42. Neighbouring
			' gaps here differ by as much as 14.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18910), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource71() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18952), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource72() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(18990), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource73() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(19024), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource74() As String
		Get
			' At 19024 to 19078 the step is 54, the second widest in the module after the 56
			' between StringResource40 and StringResource41.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(19078), _resourceCulture)
		End Get
	End Property
	
	Friend ReadOnly Property StringResource75() As String
		Get
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(19114), _resourceCulture)
		End Get
	End Property
	
	''' <summary>
	''' StringResource76 is the last property and uses the largest argument, 19150. To keep the
	''' ascending order that every property here follows, a property added after it would need a
	''' literal above 19150.
	''' </summary>
	Friend ReadOnly Property StringResource76() As String
		Get
			' As in every other getter, the _resourceCulture value passed here is whatever it
			' holds at the moment of this read. Nothing captures it when the module is first used.
			Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(19150), _resourceCulture)
		End Get
	End Property
End Module
End Namespace
