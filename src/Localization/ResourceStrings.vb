Namespace Localization
Partial Friend Module ResourceStrings

    ''' <summary>
    ''' The number in each property name matches the index passed to cnt2vprmmL in its getter. Keep
    ''' the two equal when adding or copying an entry, so a caller's choice of property still picks
    ''' the intended text.
    ''' </summary>
    Friend ReadOnly Property GetResourceText2670() As String
        Get
            ' The lookup runs again on every Get, because nothing is cached here. A caller that
            ' reads the same property in a loop repeats the decode each time and should hold the
            ' result in a local instead.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2670), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The indices in this part are even and rise strictly, but the gaps between them vary. From
    ''' 2670 to 2698 the step is 28, and from 2698 to 2740 it is 42. Take each index from the table
    ''' rather than working it out from a fixed step.
    ''' </summary>
    Friend ReadOnly Property GetResourceText2698() As String
        Get
            ' The index is written as the literal 2698, not derived from 2670 plus a step, so
            ' every getter stands alone: editing one literal changes which entry that property
            ' fetches and leaves its neighbours untouched.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2698), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' All getters pass the same shared culture, so the texts from one module are always looked up
    ''' under one language setting at a time.
    ''' </summary>
    Friend ReadOnly Property GetResourceText2740() As String
        Get
            ' _resourceCulture is read at the moment of each Get rather than captured once, so if
            ' that field changes between two reads of this property, the second call passes the
            ' newer value to StringDecoder.GetString.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2740), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' As a member of a Module, this property is shared and needs no instance. Code in the same
    ''' assembly can write ResourceStrings.GetResourceText2776, or just GetResourceText2776 where
    ''' the Localization namespace is in scope.
    ''' </summary>
    Friend ReadOnly Property GetResourceText2776() As String
        Get
            ' The step into 2776 from 2740 is 36, and the next step to 2810 is 34, so even
            ' adjacent steps in this early, narrow run differ.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2776), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Friend limits this property to its own assembly, so changing its name or index can only
    ''' affect callers built alongside it. ReadOnly gives it no setter, so no caller can assign a
    ''' text through it.
    ''' </summary>
    Friend ReadOnly Property GetResourceText2810() As String
        Get
            ' Reusing a number in a new property name fails to compile, since module members
            ' cannot share a name. Nothing, however, stops two differently named getters from
            ' passing the same index and so returning one entry under two names.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2810), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText2838() As String
        Get
            ' The step from 2810 to 2838 is 28, the same as from 2670 to 2698, so a step size can
            ' recur without forming a pattern.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2838), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText2880() As String
        Get
            ' 2838 to 2880 is a step of 42, repeating the 42 between 2698 and 2740.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2880), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText2916() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2916), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText2946() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2946), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText2978() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(2978), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3016() As String
        Get
            ' Changing only the literal here still compiles but quietly fetches a different entry.
            ' Changing only the property name breaks every caller at compile time. Keeping the two
            ' equal is what lets a reader spot a mismatch by eye.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3016), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3054() As String
        Get
            ' 3016 and 3054 both follow a step of 38 (2978 to 3016, then 3016 to 3054). The next
            ' step, to 3090, is 36, so the run of equal steps ends at two.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3054), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3090() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3090), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3120() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3120), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3146() As String
        Get
            ' 3120 to 3146 is a step of 26, one of the narrowest here. 3322 to 3348 below has the
            ' same width.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3146), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3174() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3174), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3208() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3208), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3240() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3240), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3280() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3280), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3322() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3322), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3348() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3348), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3386() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3386), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3422() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3422), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3446() As String
        Get
            ' 3422 to 3446 is a step of 24, the smallest gap between any two indices in this
            ' module.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3446), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3488() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3488), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3522() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3522), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3572() As String
        Get
            ' 3522 to 3572 is a step of 50, the widest before 3820. Every step from 2670 up to
            ' 3820 lies between 24 and 50.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3572), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3608() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3608), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3650() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3650), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3692() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3692), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3722() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3722), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3754() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3754), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3790() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3790), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3820() As String
        Get
            ' 3820 closes the narrow run. From here to 4922, every step is 54 or more.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3820), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The gap widens here. 3820 is followed by 3874 (a step of 54), then 3938 (64) and 3996 (58).
    ''' This confirms that neighbouring indices cannot be inferred from each other.
    ''' </summary>
    Friend ReadOnly Property GetResourceText3874() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3874), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3938() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3938), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText3996() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(3996), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The step from 3996 to 4066 is 70, one of the widest in this part. It is another reason to
    ''' copy indices from the table rather than compute them.
    ''' </summary>
    Friend ReadOnly Property GetResourceText4066() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4066), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4138() As String
        Get
            ' 4066 to 4138 is a step of 72, wider still than the 70 just before it.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4138), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4202() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4202), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4262() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4262), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4322() As String
        Get
            ' Every index in this module has four digits. Sorting these property names as text
            ' therefore gives the same order as sorting the indices as numbers. An index of five
            ' digits would break that match.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4322), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4378() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4378), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4442() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4442), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4514() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4514), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4588() As String
        Get
            ' 4514 to 4588 and 4588 to 4662 are both steps of 74. Together with 4782 to 4856
            ' below, that makes three steps of 74, the widest in this module.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4588), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4662() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4662), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4724() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4724), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4782() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4782), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4856() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4856), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText4922() As String
        Get
            ' 4856 to 4922 is 66, the last step of the wide run that began at 3820. The run's
            ' steps lie between 54 and 74.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4922), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The gaps narrow again here. 4922 to 4962 is a step of 40, and 4962 to 5004 is 42.
    ''' </summary>
    Friend ReadOnly Property GetResourceText4962() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(4962), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5004() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5004), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5054() As String
        Get
            ' 5004 to 5054 is a step of 50. From 4922 onward, steps fall back to between 34 and
            ' 66.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5054), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5100() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5100), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5166() As String
        Get
            ' 5100 to 5166 is a step of 66, the widest after 4922. It equals the last step of the
            ' wide run, 4856 to 4922.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5166), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5226() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5226), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5276() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5276), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5310() As String
        Get
            ' 5276 to 5310 is a step of 34, the narrowest after 4922. It occurs again at 5416 to
            ' 5450 and at 5908 to 5942.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5310), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5364() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5364), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5416() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5416), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5450() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5450), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5488() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5488), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5540() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5540), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5578() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5578), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5620() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5620), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5672() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5672), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5724() As String
        Get
            ' 5620 to 5672 and 5672 to 5724 are both steps of 52, another short run of equal steps
            ' that stops at the next entry: 5724 to 5764 is 40.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5724), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5764() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5764), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5810() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5810), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5858() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5858), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5908() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5908), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5942() As String
        Get
            ' 5908 to 5942 is 34 and 5942 to 5988 is 46, so the widths keep alternating without a
            ' rule a caller could rely on.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5942), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText5988() As String
        Get
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(5988), _resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property GetResourceText6030() As String
        Get
            ' 5988 to 6030 is a step of 42, the same width as 2698 to 2740 near the start.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(6030), _resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' 6076 is the highest index used in this part. A new entry added after it must still keep the
    ''' name and index equal, as above.
    ''' </summary>
    Friend ReadOnly Property GetResourceText6076() As String
        Get
            ' From 2670 to 6076 the indices span 3406 over 75 steps, about 45 per step on average.
            ' Single steps run from 24 to 74, so an average step cannot locate any entry.
            Return StringDecoder.GetString(ResourceKeys.StringTable.cnt2vprmmL(6076), _resourceCulture)
        End Get
    End Property
End Module
End Namespace
