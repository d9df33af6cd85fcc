Imports System.Globalization

Namespace Localization

    Partial Friend Module ResourceStrings

        ''' <summary>
        ''' Each property in this module works the same way: the integer in its name is the key
        ''' handed to StringTable.Decode, and that call's result goes straight to
        ''' StringDecoder.GetString along with _resourceCulture. Nothing is stored between reads, so
        ''' every access runs both calls again and returns a newly produced string.
        ''' </summary>
        Friend ReadOnly Property ResourceString21624() As String
            Get
                ' The order is fixed by the nesting: Decode runs first on the key, and GetString
                ' only ever sees its output. _resourceCulture is read at the moment of the call,
                ' so any change to it before a later read affects that read, and earlier results
                ' are not recomputed.
                Return StringDecoder.GetString(StringTable.Decode(21624), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' In every property here, the number in the property name equals the key passed to Decode.
        ''' Anyone copying one of these blocks to add a string must change both, or the new name
        ''' will return another entry's text.
        ''' </summary>
        Friend ReadOnly Property ResourceString21654() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21654), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' No Try block surrounds the calls. Any exception raised by Decode or GetString for a key
        ''' reaches whoever read the property, and no fallback text is returned.
        ''' </summary>
        Friend ReadOnly Property ResourceString21680() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21680), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The properties are ReadOnly, with a getter and no setter, so callers can read the text
        ''' but cannot replace it. A different result can only come from a different key, a
        ''' different Decode output or a different _resourceCulture value.
        ''' </summary>
        Friend ReadOnly Property ResourceString21716() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21716), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Because ResourceStrings is a Module, its members are shared. Code in the same assembly
        ''' can read them as ResourceStrings.ResourceString21764 without creating an instance, and
        ''' Friend keeps them hidden outside the assembly.
        ''' </summary>
        Friend ReadOnly Property ResourceString21764() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21764), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The keys rise in declaration order. The gaps between neighbours differ from pair to
        ''' pair, for example 21764 to 21796 is 32 and 21796 to 21824 is 28, so a new key cannot be
        ''' worked out by adding a constant step.
        ''' </summary>
        Friend ReadOnly Property ResourceString21796() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21796), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString21824() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21824), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString21854() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21854), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString21880() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21880), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString21914() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21914), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString21940() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21940), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString21970() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(21970), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' 22012 follows 21970 with a gap of 42, one of the larger steps here. Placing a new
        ''' property by its key value keeps the ascending order, so a key can be found by scanning.
        ''' </summary>
        Friend ReadOnly Property ResourceString22012() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22012), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22042() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22042), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22066() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22066), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22092() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22092), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22126() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22126), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22150() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22150), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22176() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22176), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22208() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22208), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' Between 22208 and 22258 the gap is 50. These are the integers that reach Decode, and
        ''' they have to be copied exactly as written.
        ''' </summary>
        Friend ReadOnly Property ResourceString22258() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22258), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22298() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22298), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22318() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22318), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22350() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22350), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22398() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22398), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22422() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22422), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22458() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22458), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22482() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22482), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22506() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22506), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22526() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22526), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22568() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22568), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22596() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22596), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22634() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22634), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22670() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22670), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22716() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22716), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' The getters write no state of their own. Each one only reads the shared
        ''' _resourceCulture, so concurrent reads through this module change nothing here; whatever
        ''' Decode and GetString do internally is outside these lines.
        ''' </summary>
        Friend ReadOnly Property ResourceString22770() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22770), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22812() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22812), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22862() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22862), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22900() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22900), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' 22900, 22916 and 22932 are only 16 apart, the smallest gaps in the module, so the key
        ''' spacing is not uniform.
        ''' </summary>
        Friend ReadOnly Property ResourceString22916() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22916), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22932() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22932), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString22986() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(22986), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' From 22986 to 23054 the gap is 68, the largest between neighbouring keys here. The name
        ''' and argument still match, as they do throughout.
        ''' </summary>
        Friend ReadOnly Property ResourceString23054() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(23054), _resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ResourceString23108() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(23108), _resourceCulture)
            End Get
        End Property

        ''' <summary>
        ''' 23150 is the highest key declared, and this getter follows the same two-call pattern as
        ''' every other property.
        ''' </summary>
        Friend ReadOnly Property ResourceString23150() As String
            Get
                Return StringDecoder.GetString(StringTable.Decode(23150), _resourceCulture)
            End Get
        End Property
    End Module
End Namespace
