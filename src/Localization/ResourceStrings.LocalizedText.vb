Namespace Localization
    Partial Friend Module ResourceStrings

        ''' <summary>
        ''' Each property follows the same pattern. It turns a numeric key into a table entry, then
        ''' decodes that entry for the current culture. Nothing is cached, so every read repeats
        ''' both steps. A caller that needs the same text many times can keep it in a local
        ''' variable.
        ''' </summary>
        Friend ReadOnly Property LocalizedText01() As String
            Get
                ' The key is not passed to GetString. Lookup runs first, and only its result goes
                ' to GetString, together with the culture field.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19188), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Every property owns its own key, and the keys rise in the order the properties are
        ''' declared. Two properties sharing a key would return the same text, so a new entry needs
        ''' a key that no other property here uses.
        ''' </summary>
        Friend ReadOnly Property LocalizedText02() As String
            Get
                ' Key 19226 sits 38 above LocalizedText01's 19188, while the next three steps are
                ' 16 each. The gaps vary, so the next key cannot be found by adding a fixed step.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19226), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText03() As String
            Get
                ' Traced through the shown table and decoder, Lookup(19242) formats the integer
                ' with CultureInfo.InvariantCulture, giving "19242", and StringDecoder.GetString
                ' hands that text back unchanged.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19242), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText04() As String
            Get
                ' Because Lookup formats with the invariant culture, the key comes out as the same
                ' digits, "19258", whatever culture the calling thread runs under.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19258), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText05() As String
            Get
                ' The getter writes nothing. It reads only its constant key and the
                ' _resourceCulture field.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19274), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText06() As String
            Get
                ' Key 19294 is 20 above 19274. Read through the shown table and decoder, this
                ' property returns "19294".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19294), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText07() As String
            Get
                ' As a member of a Module this property is Shared, so code in the Localization
                ' namespace can read it without writing ResourceStrings first.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19314), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText08() As String
            Get
                ' With the shown table every Integer is accepted. A mistyped key still compiles
                ' and runs, and the wrong digit shows only in the text read.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19336), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText09() As String
            Get
                ' With the shown decoder the culture argument is never read, so the result is
                ' "19362" whatever _resourceCulture holds, Nothing included.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19362), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText10() As String
            Get
                ' Lookup is Shared on a NotInheritable class, so no StringTable instance is
                ' created for this read.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19384), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText11() As String
            Get
                ' On the shown StringTable, Lookup, Decode and the Integer overload of GetString
                ' all return the same text for one index, here "19412".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19412), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText12() As String
            Get
                ' The key is a literal Integer constant. Changing it changes this property's text
                ' and no other property's.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19444), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText13() As String
            Get
                ' Two reads of this property give equal text, because the key is fixed and the
                ' shown decoder ignores the culture.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19472), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText14() As String
            Get
                ' Key 19498, 26 above 19472. No argument check runs before Lookup, and the shown
                ' table throws for no Integer.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19498), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText15() As String
            Get
                ' Key 19528. The next key jumps 50 to 19578, one of the larger steps; the largest,
                ' 54, follows right after it.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19528), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Like the others, this property is read-only and Friend. Code outside the assembly cannot
        ''' reach the text, and no code can replace the value through this property.
        ''' </summary>
        Friend ReadOnly Property LocalizedText16() As String
            Get
                ' Read through the shown table and decoder, this property returns "19578".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19578), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText17() As String
            Get
                ' Key 19632 is 54 above 19578, the widest gap between neighbouring keys in this
                ' module.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19632), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText18() As String
            Get
                ' Across the 76 numbered properties the keys run from 19188 to 19668 here and on
                ' up to 21596.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19668), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText19() As String
            Get
                ' Key 19694, 26 above 19668. Since the keys rise strictly in declaration order, a
                ' duplicate shows up as a key no larger than the one before it.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19694), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText20() As String
            Get
                ' Key 19734 is 40 above 19694, against 16 near the start of the module.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19734), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText21() As String
            Get
                ' Key 19758. The result is whatever StringDecoder.GetString returns for Lookup's
                ' text; with the shown decoder that is "19758".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19758), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText22() As String
            Get
                ' Key 19788, 30 above 19758.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19788), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText23() As String
            Get
                ' Key 19824, 36 above 19788. Reading this property twice runs Lookup and GetString
                ' twice.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19824), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText24() As String
            Get
                ' With the shown table and decoder this property returns "19854".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19854), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText25() As String
            Get
                ' Key 19886 is 32 above 19854.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19886), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText26() As String
            Get
                ' Key 19930 is 44 above 19886.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19930), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText27() As String
            Get
                ' Key 19958. Its digits pass through GetString with _resourceCulture and come back
                ' unchanged.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(19958), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText28() As String
            Get
                ' Key 20004 is 46 above 19958; this is the first key of five digits starting with
                ' 2.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20004), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText29() As String
            Get
                ' Key 20034, 30 above 20004. With the shown pair of methods this property reads as
                ' "20034".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20034), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText30() As String
            Get
                ' Key 20068, 34 above 20034; the following key, 20102, has the same step.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20068), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText31() As String
            Get
                ' Key 20102. Its getter has the same single-line shape as the rest, so it raises
                ' only what Lookup or GetString raise.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20102), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText32() As String
            Get
                ' Key 20124, only 22 above 20102.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20124), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText33() As String
            Get
                ' Key 20156, 32 above 20124.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20156), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText34() As String
            Get
                ' Key 20194. With the shown table and decoder the text read is "20194".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20194), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText35() As String
            Get
                ' Key 20226, 32 above 20194.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20226), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText36() As String
            Get
                ' Key 20276, 50 above 20226. This is one of three steps of exactly 50 in the
                ' module.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20276), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText37() As String
            Get
                ' Key 20298, 22 above 20276.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20298), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText38() As String
            Get
                ' Key 20338, 40 above 20298; the next key, 20378, has the same step.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20338), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText39() As String
            Get
                ' Key 20378. Read through the shown table and decoder, it comes back as "20378".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20378), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText40() As String
            Get
                ' Key 20404, 26 above 20378.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20404), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText41() As String
            Get
                ' Key 20430, again 26 above the previous key.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20430), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText42() As String
            Get
                ' Key 20466, 36 above 20430.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20466), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText43() As String
            Get
                ' Key 20516, 50 above 20466.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20516), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText44() As String
            Get
                ' Key 20552. With the shown decoder this property's text is "20552".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20552), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText45() As String
            Get
                ' Key 20574, 22 above 20552.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20574), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText46() As String
            Get
                ' Key 20598, 24 above 20574.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20598), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText47() As String
            Get
                ' Key 20624, 26 above 20598.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20624), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText48() As String
            Get
                ' Key 20666, 42 above 20624.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20666), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText49() As String
            Get
                ' Key 20690. Nothing in the getter depends on any other property, so the
                ' properties can be read in any order.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20690), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText50() As String
            Get
                ' Key 20730, 40 above 20690.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20730), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText51() As String
            Get
                ' Key 20762, 32 above 20730.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20762), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText52() As String
            Get
                ' Key 20780 is only 18 above 20762; just one other step in the module is as small.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20780), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText53() As String
            Get
                ' Key 20824, 44 above 20780.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20824), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText54() As String
            Get
                ' Key 20852. Read through the shown table and decoder, this property returns
                ' "20852".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20852), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText55() As String
            Get
                ' Key 20884, 32 above 20852.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20884), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText56() As String
            Get
                ' Key 20920, 36 above 20884.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20920), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText57() As String
            Get
                ' Key 20946, 26 above 20920.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20946), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText58() As String
            Get
                ' Key 20992, 46 above 20946.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(20992), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText59() As String
            Get
                ' Key 21010 is 18 above 20992, the other of the two smallest steps after the run
                ' of 16s at the start.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21010), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText60() As String
            Get
                ' Key 21032. With the shown decoder, _resourceCulture makes no difference to the
                ' text "21032".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21032), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText61() As String
            Get
                ' Key 21056, 24 above 21032.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21056), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText62() As String
            Get
                ' Key 21090, 34 above 21056.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21090), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText63() As String
            Get
                ' Key 21118, 28 above 21090.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21118), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText64() As String
            Get
                ' Key 21152, 34 above 21118.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21152), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText65() As String
            Get
                ' Key 21196, 44 above 21152.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21196), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText66() As String
            Get
                ' Key 21236. Read through the shown table and decoder, it reads as "21236".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21236), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText67() As String
            Get
                ' Key 21278, 42 above 21236.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21278), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText68() As String
            Get
                ' Key 21308, 30 above 21278; the next key, 21338, has the same step.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21308), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText69() As String
            Get
                ' Key 21338, 30 above 21308.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21338), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText70() As String
            Get
                ' Key 21386, 48 above 21338.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21386), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText71() As String
            Get
                ' Key 21432, 46 above 21386.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21432), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText72() As String
            Get
                ' Key 21480, 48 above 21432.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21480), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText73() As String
            Get
                ' Key 21508, 28 above 21480.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21508), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText74() As String
            Get
                ' Key 21534, 26 above 21508.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21534), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property LocalizedText75() As String
            Get
                ' Key 21570, 36 above 21534. With the shown decoder this property returns "21570".
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21570), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' A new entry should take the same form: a read-only Friend property that passes its own
        ''' key and _resourceCulture. Passing any other culture would make it ignore the setting
        ''' every other property follows.
        ''' </summary>
        Friend ReadOnly Property LocalizedText76() As String
            Get
                ' Key 21596 is the highest here. Elsewhere a registry value name is read with
                ' StringTable.GetString(23674), which yields the same text as Lookup(23674), so a
                ' new property keyed 23674 would return that name.
                Return StringDecoder.GetString(ResourceKeys.StringTable.Lookup(21596), _resourceCulture)
            End Get
        End Property
    End Module
End Namespace
