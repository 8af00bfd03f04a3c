Partial Friend NotInheritable Class NativeInterop

    Partial Public NotInheritable Class NativeLibrary
        ''' <summary>
        ''' Binds the library's exports to delegate fields when the object is built. LoadLibraryW is
        ''' the wide-character entry point, so libraryPath reaches Windows as UTF-16, and a path
        ''' with characters outside the ANSI code page still loads.
        ''' </summary>
        <System.Runtime.InteropServices.DllImportAttribute("kernel32.dll", EntryPoint:="LoadLibraryW", CharSet:=System.Runtime.InteropServices.CharSet.Unicode, SetLastError:=True)>
        Friend Shared Function LoadLibraryW(ByVal fileName As String) As System.IntPtr
        End Function
        ''' <summary>
        ''' Declared As Integer, so the Win32 BOOL result arrives unchanged: nonzero means success
        ''' and zero means failure. Each successful LoadLibraryW needs its own FreeLibrary. The
        ''' module leaves memory only when its count reaches zero, and from then on every delegate
        ''' bound from it points at unmapped code.
        ''' </summary>
        <System.Runtime.InteropServices.DllImportAttribute("kernel32.dll", EntryPoint:="FreeLibrary", CharSet:=System.Runtime.InteropServices.CharSet.Unicode, SetLastError:=True)>
        Friend Shared Function FreeLibrary(ByVal moduleHandle As System.IntPtr) As Integer
        End Function
        ''' <summary>
        ''' GetProcAddress exists only in an ANSI form, because export names in a DLL are stored as
        ''' single-byte strings. CharSet.Ansi sends procName that way. Names are matched
        ''' case-sensitively.
        ''' </summary>
        <System.Runtime.InteropServices.DllImportAttribute("kernel32.dll", EntryPoint:="GetProcAddress", CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)>
        Friend Shared Function GetProcAddress(ByVal moduleHandle As System.IntPtr, ByVal procName As String) As System.IntPtr
        End Function

        ''' <summary>
        ''' Zero means no module is loaded. New assigns it from LoadLibraryW before any export is
        ''' looked up, so after a failed lookup it is nonzero even though binding did not finish.
        ''' </summary>
        Private libraryHandle As System.IntPtr = System.IntPtr.Zero
        ''' <summary>
        ''' Created with the object, so it is never Nothing, and it starts empty. A List(Of Integer)
        ''' keeps insertion order and accepts the same value more than once. It has no locking of
        ''' its own, so code that uses it from more than one thread must serialize those calls
        ''' itself.
        ''' </summary>
        Private instanceIds As New System.Collections.Generic.List(Of Integer)
        ''' <summary>
        ''' Each field's declared type must be the same delegate type as the Of T argument on its
        ''' GetDelegateForFunctionPointer line. Delegate types with identical parameter lists are
        ''' still distinct .NET types and cannot be assigned to one another.
        ''' </summary>
        Public Function001 As Signature001
        ''' <summary>
        ''' Signature002 is the type of many fields, Function007 and Function025 among them. Because
        ''' those fields share one delegate type, a delegate can be copied from one of them to
        ''' another. Which export each one calls is decided only by the key it is bound with in New.
        ''' </summary>
        Public Function002 As Signature002
        ''' <summary>
        ''' Signature003 takes an Integer and six Doubles, 52 stack bytes in a 32-bit process.
        ''' Function520 is declared with the same type, so a call written for one of the two fields
        ''' fits the other unchanged.
        ''' </summary>
        Public Function003 As Signature003
        ''' <summary>
        ''' The number in a field name does not follow the number of its signature: Function004 is
        ''' typed Signature005 and Function005 is typed Signature004. Check the type, not the name,
        ''' before calling a field.
        ''' </summary>
        Public Function004 As Signature005
        ''' <summary>
        ''' Signature004 is also the type of Function030, Function382 and Function515 to
        ''' Function518, so code written for any of those fields passes the same arguments as this
        ''' one. The compiler checks each call against the declared type, so an argument list shaped
        ''' for Signature004 is rejected on Function004.
        ''' </summary>
        Public Function005 As Signature004
        ''' <summary>
        ''' Signature006 is shared with Function103, Function212 and others. Passing Nothing for the
        ''' array sends a null pointer, so such a call only works if the export accepts a null
        ''' buffer in that position.
        ''' </summary>
        Public Function006 As Signature006
        ''' <summary>
        ''' A second field of type Signature002, bound in New to a different key than Function002.
        ''' Two fields with the same delegate type can still call different exports.
        ''' </summary>
        Public Function007 As Signature002
        ''' <summary>
        ''' Function511 has this same type. Each array is pinned on its own. If the same array is
        ''' passed in both positions, the export gets two equal pointers to one buffer, so what it
        ''' writes through one pointer it reads back through the other.
        ''' </summary>
        Public Function008 As Signature007
        ''' <summary>
        ''' Also the type of Function380. At 12 bytes its stack size equals that of Signature004,
        ''' Signature005 and Signature040. In a 32-bit process, a field bound with the wrong one of
        ''' these still leaves the stack balanced, and the mistake shows only as wrong data.
        ''' </summary>
        Public Function009 As Signature008
        ''' <summary>
        ''' Signature009 passes one array followed by three Integers. No length travels with the
        ''' array, so any size the export needs has to reach it through one of those Integer
        ''' arguments.
        ''' </summary>
        Public Function010 As Signature009
        ''' <summary>
        ''' The garbage collector does not track the IntPtr. Memory from Marshal.AllocHGlobal, or an
        ''' object pinned with a GCHandle, stays in place for the call. The address of an unpinned
        ''' managed object can move before the export reads it.
        ''' </summary>
        Public Function011 As Signature010
        ''' <summary>
        ''' Signature012 is also the type of Function039, Function040 and Function048. The String
        ''' goes as a temporary ANSI copy, so characters outside the current ANSI code page are
        ''' replaced before the export sees them. The copy is freed as soon as the call returns.
        ''' </summary>
        Public Function012 As Signature012
        ''' <summary>
        ''' From here on, field numbers and signature numbers no longer run together: Function013
        ''' holds Signature011 and Function014 holds Signature013. Signature011 is also the type of
        ''' Function374, Function534, Function563, Function612 and Function624.
        ''' </summary>
        Public Function013 As Signature011
        ''' <summary>
        ''' In a 64-bit process the byte counts on the delegates do not apply. The first four
        ''' arguments travel in registers chosen by position: arg0 goes in ECX and arg1 to arg3 in
        ''' XMM1 to XMM3. The remaining Double and the two Integers go on the stack.
        ''' </summary>
        Public Function014 As Signature013
        ''' <summary>
        ''' Among the eight arguments only arg6 is a String. It is converted to ANSI for the
        ''' duration of the call, so whatever the export does with that pointer must be finished
        ''' before it returns.
        ''' </summary>
        Public Function015 As Signature014
        ''' <summary>
        ''' Signature022 has ten parameters. Under stdcall they are pushed right to left, so arg0
        ''' ends up at the lowest stack address. The Double after the array is found by offset: 4 +
        ''' 32 + 4 + 4 = 44 bytes puts arg7 at offset 44.
        ''' </summary>
        Public Function016 As Signature022
        ''' <summary>
        ''' Function023 and Function033 share this type. The Byte() in the sixth position is pinned
        ''' during the call, so anything the export writes there is already in the array when Invoke
        ''' returns.
        ''' </summary>
        Public Function017 As Signature023
        ''' <summary>
        ''' Function020, Function144, Function145 and Function171 are declared with the same
        ''' Signature024. A call to any of them passes the leading Integer, four Doubles, then one
        ''' String and one Integer.
        ''' </summary>
        Public Function018 As Signature024
        ''' <summary>
        ''' Signature026 totals 4 + 32 + 4 + 8 + 4 = 52 bytes, the same as Signature003's 4 + 48. In
        ''' a 32-bit process, a field bound with the wrong one of those two still balances the
        ''' stack; the error shows only in the values read.
        ''' </summary>
        Public Function019 As Signature026
        ''' <summary>
        ''' Same type as Function018 but bound to a different key in New, so the two fields hold
        ''' separate delegates.
        ''' </summary>
        Public Function020 As Signature024
        ''' <summary>
        ''' Fourteen arguments. In a 64-bit process arg0 to arg3 use registers by position: ECX,
        ''' XMM1, XMM2, and R9D for the Integer arg3. The other ten follow on the stack in declared
        ''' order, 8 bytes each.
        ''' </summary>
        Public Function021 As Signature025
        ''' <summary>
        ''' Function104 and Function421 are declared with this type too. Each takes four Integers
        ''' and then an array, and the array is pinned only while the call runs.
        ''' </summary>
        Public Function022 As Signature027
        Public Function023 As Signature023
        ''' <summary>
        ''' The String follows arg0 directly. An argument list written for Function018, with the
        ''' String after the Doubles, does not compile against this type even though both lists
        ''' total 44 bytes.
        ''' </summary>
        Public Function024 As Signature028
        Public Function025 As Signature002
        ''' <summary>
        ''' Text that must keep characters outside the ANSI code page has to go in arg3. The same
        ''' text passed in arg1 is converted first and can arrive with substituted characters.
        ''' </summary>
        Public Function026 As Signature036
        ''' <summary>
        ''' Signature037 is also the type of Function122, Function478, Function481, Function484,
        ''' Function490 and Function561. In each of them two Integers come before the four Doubles.
        ''' </summary>
        Public Function027 As Signature037
        ''' <summary>
        ''' Both IntPtr arguments go through unchanged, and IntPtr.Zero sends a null pointer. The
        ''' call neither pins nor frees the memory they point to, so the caller owns it before and
        ''' after.
        ''' </summary>
        Public Function028 As Signature038
        ''' <summary>
        ''' Function117, Function366, Function367, Function403, Function458 and Function464 share
        ''' this Signature040. Its array sits after the String, so the argument order differs from
        ''' the Signature005 fields such as Function004.
        ''' </summary>
        Public Function029 As Signature040
        Public Function030 As Signature004
        ''' <summary>
        ''' Function032 on the next line, and later Function167, Function266 and Function362 among
        ''' others, share Signature039. Each of them takes one Integer and one pinned array.
        ''' </summary>
        Public Function031 As Signature039
        Public Function032 As Signature039
        Public Function033 As Signature023
        ''' <summary>
        ''' Same type as Function004, Function096 and Function097: an Integer, then an array, then
        ''' an ANSI String.
        ''' </summary>
        Public Function034 As Signature005
        ''' <summary>
        ''' Function042, Function046, Function047, Function050 and Function051 share this type, so
        ''' each of them is called with just the one Integer. In a 32-bit process a call such as
        ''' Function035.Invoke(id) pushes 4 bytes.
        ''' </summary>
        Public Function035 As Signature041
        ''' <summary>
        ''' An Integer and a Double. In a 64-bit process arg0 goes in ECX and arg1 in XMM1; in a
        ''' 32-bit process the 12 bytes come from 4 + 8. Function375, Function537 and Function572
        ''' share this type.
        ''' </summary>
        Public Function036 As Signature042
        ''' <summary>
        ''' Three Integers. Function038 on the next line has the same type, as do Function044,
        ''' Function057 and Function065 further down.
        ''' </summary>
        Public Function037 As Signature050
        Public Function038 As Signature050
        Public Function039 As Signature012
        Public Function040 As Signature012
        Public Function041 As Signature002
        Public Function042 As Signature041
        Public Function043 As Signature002
        Public Function044 As Signature050
        Public Function045 As Signature002
        Public Function046 As Signature041
        Public Function047 As Signature041
        Public Function048 As Signature012
        Public Function049 As Signature002
        Public Function050 As Signature041
        Public Function051 As Signature041
        Public Function052 As Signature002
        ''' <summary>
        ''' Shares Signature051 with Function068, Function091, Function351 and Function352, among
        ''' others. Each call pushes 16 bytes in a 32-bit process. In a 64-bit process it uses ECX,
        ''' EDX, R8D and R9D, with nothing on the stack beyond the shadow space.
        ''' </summary>
        Public Function053 As Signature051
        Public Function054 As Signature002
        Public Function055 As Signature041
        Public Function056 As Signature041
        Public Function057 As Signature050
        Public Function058 As Signature041
        Public Function059 As Signature002
        Public Function060 As Signature002
        Public Function061 As Signature041
        ''' <summary>
        ''' Two Integers and an ANSI String; Function223, Function451, Function552, Function553 and
        ''' Function557 share this type. In a 64-bit process the String's address goes in R8.
        ''' </summary>
        Public Function062 As Signature052
        ''' <summary>
        ''' Two Integers in, IntPtr out; Function213 shares this type. Signature122 has the same
        ''' shape but is a separate type, so a delegate cannot move between Function063 and
        ''' Function186 even though calls through the two look identical.
        ''' </summary>
        Public Function063 As Signature054
        ''' <summary>
        ''' Function064 is the only field of type Signature053 and the only export called with no
        ''' arguments. LibrarySession calls it before any other export to obtain the id.
        ''' </summary>
        Public Function064 As Signature053
        Public Function065 As Signature050
        Public Function066 As Signature002
        Public Function067 As Signature050
        Public Function068 As Signature051
        Public Function069 As Signature002
        ''' <summary>
        ''' Four Integers then four Doubles, 48 bytes. In a 64-bit process all four register slots
        ''' hold the Integers and every Double goes on the stack. Function106, Function378 and
        ''' Function541 share this type.
        ''' </summary>
        Public Function070 As Signature055
        ''' <summary>
        ''' Like Signature055 with a fifth Double: 16 + 40 = 56 bytes in a 32-bit process.
        ''' </summary>
        Public Function071 As Signature056
        ''' <summary>
        ''' Same four Integer parameters as Function053, but the result comes back as a full
        ''' pointer-width IntPtr rather than a 32-bit Integer. The whole value therefore survives in
        ''' a 64-bit process.
        ''' </summary>
        Public Function072 As Signature064
        Public Function073 As Signature050
        Public Function074 As Signature050
        Public Function075 As Signature002
        ''' <summary>
        ''' Function077 on the next line, and also Function187, Function194, Function215 and
        ''' Function282, share Signature065. A zero from any of them arrives as IntPtr.Zero; the
        ''' field does not turn it into an exception.
        ''' </summary>
        Public Function076 As Signature065
        Public Function077 As Signature065
        ''' <summary>
        ''' Shares Signature066 with Function422. It has the same parameters and return as
        ''' Signature064 on Function072 but is a different type, so delegates cannot be moved
        ''' between those fields.
        ''' </summary>
        Public Function078 As Signature066
        ''' <summary>
        ''' Signature068 returns a Double from five Integers, and Function085 and Function314 share
        ''' it. In a 32-bit process the Double comes back on the x87 register stack, in a 64-bit one
        ''' in XMM0. The export must really return a double for the value to mean anything.
        ''' </summary>
        Public Function079 As Signature068
        ''' <summary>
        ''' Five Integers in, Integer out. Function093, Function099, Function102 and Function315
        ''' share this type. Function079 takes the same arguments but is typed to return Double.
        ''' </summary>
        Public Function080 As Signature067
        Public Function081 As Signature050
        ''' <summary>
        ''' Two Integers and an ANSI String in, IntPtr out; Function240 shares this type.
        ''' Function062's Signature052 takes the same arguments and returns Integer.
        ''' </summary>
        Public Function082 As Signature069
        Public Function083 As Signature002
        ''' <summary>
        ''' Returns a String copied from a null-terminated ANSI buffer. Function209, Function248,
        ''' Function269 and Function270 share Signature070. Each call builds a new managed String,
        ''' so two calls give two separate objects even when the text is equal.
        ''' </summary>
        Public Function084 As Signature070
        Public Function085 As Signature068
        ''' <summary>
        ''' Three Integers in, IntPtr out, like Signature065 on Function076. As a separate delegate
        ''' type it cannot take Function076's delegate, and Function076 cannot take this one.
        ''' </summary>
        Public Function086 As Signature078
        Public Function087 As Signature002
        ''' <summary>
        ''' Returns a Double from three Integers. Function090, Function189, Function204,
        ''' Function226, Function227, Function228 and Function230 are among the fields of this type.
        ''' </summary>
        Public Function088 As Signature079
        Public Function089 As Signature050
        Public Function090 As Signature079
        Public Function091 As Signature051
        Public Function092 As Signature050
        Public Function093 As Signature067
        Public Function094 As Signature002
        Public Function095 As Signature050
        Public Function096 As Signature005
        Public Function097 As Signature005
        Public Function098 As Signature050
        Public Function099 As Signature067
        ''' <summary>
        ''' Five Integers then an array, 24 bytes; Function419 shares this type. In a 64-bit process
        ''' the array's address is the sixth argument, so it goes on the stack and not in a
        ''' register.
        ''' </summary>
        Public Function100 As Signature080
        ''' <summary>
        ''' IntPtr result from five Integers. The returned value is handed back without being read
        ''' or released, so its lifetime is the export's and the caller's concern.
        ''' </summary>
        Public Function101 As Signature082
        Public Function102 As Signature067
        Public Function103 As Signature006
        Public Function104 As Signature027
        ''' <summary>
        ''' Two Integers, a String and an array; Function182 shares this type. The String is a copy
        ''' made for the call, while the array is pinned, so only the array can carry data back to
        ''' the caller.
        ''' </summary>
        Public Function105 As Signature081
        Public Function106 As Signature055
        ''' <summary>
        ''' Three Integers then two Doubles: 12 + 16 = 28 bytes. That is the same total as
        ''' Signature001's 4 + 24 on Function001, although the argument order differs.
        ''' </summary>
        Public Function107 As Signature083
        Public Function108 As Signature041
        ''' <summary>
        ''' Two arrays then a String; Function161 shares this type. The arrays are pinned for the
        ''' call and the String is a temporary ANSI copy.
        ''' </summary>
        Public Function109 As Signature084
        Public Function110 As Signature002
        Public Function111 As Signature002
        Public Function112 As Signature002
        Public Function113 As Signature041
        Public Function114 As Signature002
        Public Function115 As Signature002
        Public Function116 As Signature050
        Public Function117 As Signature040
        Public Function118 As Signature041
        ''' <summary>
        ''' Five Doubles between the leading Integer and two trailing Integers. In a 64-bit process
        ''' arg1 to arg3 go in XMM1 to XMM3 and the rest go on the stack.
        ''' </summary>
        Public Function119 As Signature092
        ''' <summary>
        ''' Signature093 is Signature024 with one more Integer at the end: 44 + 4 = 48 bytes. A call
        ''' that leaves out the last Integer does not compile.
        ''' </summary>
        Public Function120 As Signature093
        ''' <summary>
        ''' Four Doubles then an Integer, 40 bytes; Function125 shares this type.
        ''' </summary>
        Public Function121 As Signature094
        Public Function122 As Signature037
        ''' <summary>
        ''' Three Doubles then an Integer, 32 bytes. Signature098 on Function127 has the same 32
        ''' bytes but a String where this type has the Integer.
        ''' </summary>
        Public Function123 As Signature096
        ''' <summary>
        ''' The field number runs one ahead of the signature number again here: Function123 holds
        ''' Signature096 and Function124 holds Signature095.
        ''' </summary>
        Public Function124 As Signature095
        Public Function125 As Signature094
        ''' <summary>
        ''' Six Doubles then two Integers, 60 bytes. Signature022 on Function016 and Signature072 on
        ''' Function554 have the same total with their parameters in different orders.
        ''' </summary>
        Public Function126 As Signature097
        ''' <summary>
        ''' Function137, Function141 and Function146 share Signature098. The trailing String is
        ''' converted to ANSI for the call.
        ''' </summary>
        Public Function127 As Signature098
        ''' <summary>
        ''' Takes a String and returns one. The argument is a temporary ANSI copy owned by the
        ''' marshaler. The returned buffer is copied into a managed String and then released through
        ''' CoTaskMemFree, so the result must be a separate buffer that CoTaskMemFree can release.
        ''' </summary>
        Public Function128 As Signature102
        ''' <summary>
        ''' Four Doubles after arg0, 36 bytes; Function130 on the next line has the same type.
        ''' </summary>
        Public Function129 As Signature103
        Public Function130 As Signature103
        ''' <summary>
        ''' Two Doubles then two ANSI Strings, 28 bytes. Each String is converted and freed on its
        ''' own.
        ''' </summary>
        Public Function131 As Signature104
        Public Function132 As Signature002
        Public Function133 As Signature002
        Public Function134 As Signature002
        ''' <summary>
        ''' The field and signature numbers cross here: Function135 holds Signature106 and
        ''' Function136 holds Signature105. Signature106 has one extra Integer before its five
        ''' Doubles.
        ''' </summary>
        Public Function135 As Signature106
        Public Function136 As Signature105
        Public Function137 As Signature098
        ''' <summary>
        ''' Five Doubles, a String and an Integer, 52 bytes; Function170 shares this type.
        ''' </summary>
        Public Function138 As Signature107
        ''' <summary>
        ''' Five Doubles and an Integer, 48 bytes. Signature107 on Function138 is the same with a
        ''' String inserted before the Integer, which brings it to 52.
        ''' </summary>
        Public Function139 As Signature108
        ''' <summary>
        ''' Shares Signature001 with Function001, Function468, Function531, Function594, Function599
        ''' and Function609, among others.
        ''' </summary>
        Public Function140 As Signature001
        Public Function141 As Signature098
        ''' <summary>
        ''' Returns a Double. With two Integers before three Doubles and two more Integers after
        ''' them, the stack total is 8 + 24 + 8 = 40 bytes.
        ''' </summary>
        Public Function142 As Signature109
        ''' <summary>
        ''' Two Doubles and a String, 24 bytes. In a 64-bit process all four arguments fit in
        ''' registers: ECX, XMM1, XMM2, and R9 for the String's address.
        ''' </summary>
        Public Function143 As Signature110
        Public Function144 As Signature024
        Public Function145 As Signature024
        Public Function146 As Signature098
        Public Function147 As Signature041
        ''' <summary>
        ''' A String, an array, then another String. Each String is a separate ANSI copy and the
        ''' array is pinned, so only the middle argument can carry data back to the caller.
        ''' </summary>
        Public Function148 As Signature111
        Public Function149 As Signature041
        Public Function150 As Signature041
        ''' <summary>
        ''' Nine Integers, 36 bytes; Function474 shares this type. In a 64-bit process the first
        ''' four go in registers and the other five go on the stack.
        ''' </summary>
        Public Function151 As Signature113
        ''' <summary>
        ''' The numbers swap once more: Function151 holds Signature113 and Function152 holds
        ''' Signature112, which takes two ANSI Strings followed by two Integers.
        ''' </summary>
        Public Function152 As Signature112
        ''' <summary>
        ''' Two arrays, two Strings and two Integers after arg0, 28 bytes in a 32-bit process. The
        ''' arrays and Strings are marshaled separately, four independent buffers in all.
        ''' </summary>
        Public Function153 As Signature114
        Public Function154 As Signature012
        Public Function155 As Signature041
        Public Function156 As Signature041
        Public Function157 As Signature041
        Public Function158 As Signature041
        ''' <summary>
        ''' Returns a String from an array, a String and an Integer. Function160's Signature116 adds
        ''' one more Integer and returns IntPtr, so the two fields cannot stand in for each other
        ''' even if the extra argument is supplied.
        ''' </summary>
        Public Function159 As Signature115
        Public Function160 As Signature116
        Public Function161 As Signature084
        Public Function162 As Signature012
        Public Function163 As Signature050
        Public Function164 As Signature012
        ''' <summary>
        ''' Same parameters and IntPtr return as Function428's Signature044, yet the two are
        ''' distinct delegate types.
        ''' </summary>
        Public Function165 As Signature117
        Public Function166 As Signature041
        Public Function167 As Signature039
        Public Function168 As Signature041
        ''' <summary>
        ''' Four Doubles and three Integers, 48 bytes. Signature014 on Function015 also totals 48
        ''' but has a String in the seventh position.
        ''' </summary>
        Public Function169 As Signature118
        Public Function170 As Signature107
        Public Function171 As Signature024
        Public Function172 As Signature002
        Public Function173 As Signature041
        ''' <summary>
        ''' Takes one Integer and returns a String. Function176, Function177, Function200,
        ''' Function210, Function211, Function216, Function300 and Function311 are among the fields
        ''' of this type. A null return from the export becomes Nothing, so the text needs a Nothing
        ''' test before use.
        ''' </summary>
        Public Function174 As Signature120
        Public Function175 As Signature041
        Public Function176 As Signature120
        Public Function177 As Signature120
        Public Function178 As Signature041
        Public Function179 As Signature041
        Public Function180 As Signature041
        Public Function181 As Signature002
        Public Function182 As Signature081
        ''' <summary>
        ''' Two Integers then two ANSI Strings, 16 bytes.
        ''' </summary>
        Public Function183 As Signature119
        Public Function184 As Signature002
        ''' <summary>
        ''' Two Integers in, String out. Function199, Function201, Function239 and Function260 are
        ''' among the fields typed Signature121.
        ''' </summary>
        Public Function185 As Signature121
        ''' <summary>
        ''' Two Integers in, IntPtr out. Function231, Function232, Function236, Function237 and
        ''' Function253 are among the fields of this type.
        ''' </summary>
        Public Function186 As Signature122
        Public Function187 As Signature065
        Public Function188 As Signature002
        Public Function189 As Signature079
        Public Function190 As Signature002
        Public Function191 As Signature050
        Public Function192 As Signature002
        ''' <summary>
        ''' Four Integers in, Double out. These are the same parameters as Signature051 on
        ''' Function053, with a floating-point result.
        ''' </summary>
        Public Function193 As Signature123
        Public Function194 As Signature065
        ''' <summary>
        ''' An Integer, a Double, a String and an Integer, with a Double result; 20 bytes. In a
        ''' 64-bit process these four arguments sit in ECX, XMM1, R8 and R9D.
        ''' </summary>
        Public Function195 As Signature124
        Public Function196 As Signature050
        ''' <summary>
        ''' Takes an Integer and an ANSI String and returns IntPtr. Function198, Function205 and
        ''' Function301 share this type.
        ''' </summary>
        Public Function197 As Signature125
        Public Function198 As Signature125
        Public Function199 As Signature121
        Public Function200 As Signature120
        Public Function201 As Signature121
        Public Function202 As Signature002
        Public Function203 As Signature002
        Public Function204 As Signature079
        Public Function205 As Signature125
        ''' <summary>
        ''' One Integer in, IntPtr out. Function278 and Function320 share Signature127, and
        ''' Function433's Signature045 has the identical shape under another type.
        ''' </summary>
        Public Function206 As Signature127
        Public Function207 As Signature041
        Public Function208 As Signature002
        Public Function209 As Signature070
        Public Function210 As Signature120
        Public Function211 As Signature120
        Public Function212 As Signature006
        Public Function213 As Signature054
        Public Function214 As Signature050
        Public Function215 As Signature065
        Public Function216 As Signature120
        ''' <summary>
        ''' Array in, String out. The array is pinned only during the call, and the returned text is
        ''' copied before the native buffer is released, so the native side keeps neither once the
        ''' call returns.
        ''' </summary>
        Public Function217 As Signature126
        Public Function218 As Signature002
        Public Function219 As Signature041
        Public Function220 As Signature041
        Public Function221 As Signature002
        Public Function222 As Signature041
        Public Function223 As Signature052
        Public Function224 As Signature002
        Public Function225 As Signature002
        Public Function226 As Signature079
        Public Function227 As Signature079
        Public Function228 As Signature079
        Public Function229 As Signature002
        Public Function230 As Signature079
        Public Function231 As Signature122
        Public Function232 As Signature122
        Public Function233 As Signature002
        Public Function234 As Signature079
        Public Function235 As Signature002
        Public Function236 As Signature122
        Public Function237 As Signature122
        Public Function238 As Signature002
        Public Function239 As Signature121
        Public Function240 As Signature069
        ''' <summary>
        ''' Function241 to Function247 are seven consecutive Signature002 fields, each called with
        ''' two Integers and each bound to its own key.
        ''' </summary>
        Public Function241 As Signature002
        Public Function242 As Signature002
        Public Function243 As Signature002
        Public Function244 As Signature002
        Public Function245 As Signature002
        Public Function246 As Signature002
        Public Function247 As Signature002
        Public Function248 As Signature070
        Public Function249 As Signature050
        Public Function250 As Signature002
        Public Function251 As Signature050
        ''' <summary>
        ''' Two Integers in, Double out; Function322 shares this type.
        ''' </summary>
        Public Function252 As Signature128
        Public Function253 As Signature122
        Public Function254 As Signature002
        Public Function255 As Signature122
        ''' <summary>
        ''' Same type as Function261: an array in and an IntPtr out.
        ''' </summary>
        Public Function256 As Signature129
        Public Function257 As Signature002
        ''' <summary>
        ''' Two Integers and an ANSI String in, String out. Each call makes one conversion into
        ''' native memory for arg2 and one copy back for the result.
        ''' </summary>
        Public Function258 As Signature130
        Public Function259 As Signature041
        Public Function260 As Signature121
        Public Function261 As Signature129
        ''' <summary>
        ''' Function264 and Function330 share Signature131. Function263 and Function331 take the
        ''' same arguments through Signature132 and return Integer.
        ''' </summary>
        Public Function262 As Signature131
        Public Function263 As Signature132
        Public Function264 As Signature131
        Public Function265 As Signature002
        Public Function266 As Signature039
        ''' <summary>
        ''' Function363 and Function409 share this type. The IntPtr is passed as a raw address, so
        ''' IntPtr.Zero sends a null pointer.
        ''' </summary>
        Public Function267 As Signature134
        Public Function268 As Signature122
        Public Function269 As Signature070
        Public Function270 As Signature070
        Public Function271 As Signature012
        Public Function272 As Signature041
        Public Function273 As Signature012
        Public Function274 As Signature002
        Public Function275 As Signature041
        Public Function276 As Signature121
        Public Function277 As Signature041
        Public Function278 As Signature127
        Public Function279 As Signature041
        Public Function280 As Signature002
        Public Function281 As Signature050
        Public Function282 As Signature065
        Public Function283 As Signature050
        Public Function284 As Signature050
        Public Function285 As Signature050
        Public Function286 As Signature002
        Public Function287 As Signature122
        Public Function288 As Signature041
        Public Function289 As Signature002
        Public Function290 As Signature079
        Public Function291 As Signature002
        Public Function292 As Signature002
        Public Function293 As Signature122
        Public Function294 As Signature002
        Public Function295 As Signature121
        Public Function296 As Signature002
        Public Function297 As Signature002
        Public Function298 As Signature121
        Public Function299 As Signature079
        Public Function300 As Signature120
        Public Function301 As Signature125
        Public Function302 As Signature121
        Public Function303 As Signature041
        Public Function304 As Signature122
        Public Function305 As Signature041
        Public Function306 As Signature041
        Public Function307 As Signature122
        Public Function308 As Signature002
        Public Function309 As Signature002
        ''' <summary>
        ''' String in, String out. Function334, Function335 and Function377 share this type. The
        ''' argument goes as ANSI and the result is read as ANSI, so text outside the code page is
        ''' lost in both directions.
        ''' </summary>
        Public Function310 As Signature133
        Public Function311 As Signature120
        ''' <summary>
        ''' One Integer in, Double out. Function321, Function323, Function324 and Function325 share
        ''' this type.
        ''' </summary>
        Public Function312 As Signature135
        ''' <summary>
        ''' Function629 shares Signature136.
        ''' </summary>
        Public Function313 As Signature136
        Public Function314 As Signature068
        Public Function315 As Signature067
        ''' <summary>
        ''' Five Integers in, String out. Function080's Signature067 takes the same arguments and
        ''' returns Integer.
        ''' </summary>
        Public Function316 As Signature015
        Public Function317 As Signature002
        Public Function318 As Signature002
        Public Function319 As Signature002
        Public Function320 As Signature127
        Public Function321 As Signature135
        Public Function322 As Signature128
        Public Function323 As Signature135
        Public Function324 As Signature135
        Public Function325 As Signature135
        ''' <summary>
        ''' Returns a Double from an Integer and an ANSI String. Function012's Signature012 takes
        ''' the same arguments and returns Integer.
        ''' </summary>
        Public Function326 As Signature016
        Public Function327 As Signature002
        ''' <summary>
        ''' Function329 shares this type. In a 64-bit process arg1 travels in XMM1 and the two
        ''' Strings in R8 and R9.
        ''' </summary>
        Public Function328 As Signature017
        Public Function329 As Signature017
        Public Function330 As Signature131
        Public Function331 As Signature132
        Public Function332 As Signature041
        Public Function333 As Signature121
        Public Function334 As Signature133
        Public Function335 As Signature133
        Public Function336 As Signature041
        Public Function337 As Signature122
        Public Function338 As Signature041
        Public Function339 As Signature002
        ''' <summary>
        ''' Function340 to Function348 are nine consecutive fields of Signature041, each called with
        ''' a single Integer.
        ''' </summary>
        Public Function340 As Signature041
        Public Function341 As Signature041
        Public Function342 As Signature041
        Public Function343 As Signature041
        Public Function344 As Signature041
        Public Function345 As Signature041
        Public Function346 As Signature041
        Public Function347 As Signature041
        Public Function348 As Signature041
        ''' <summary>
        ''' An array followed by two Integers, 16 bytes.
        ''' </summary>
        Public Function349 As Signature019
        Public Function350 As Signature050
        Public Function351 As Signature051
        Public Function352 As Signature051
        Public Function353 As Signature002
        Public Function354 As Signature041
        Public Function355 As Signature120
        Public Function356 As Signature041
        Public Function357 As Signature041
        Public Function358 As Signature120
        Public Function359 As Signature120
        Public Function360 As Signature041
        ''' <summary>
        ''' A Double between two Integers: 4 + 8 + 4 = 16 bytes.
        ''' </summary>
        Public Function361 As Signature018
        Public Function362 As Signature039
        Public Function363 As Signature134
        Public Function364 As Signature041
        Public Function365 As Signature002
        Public Function366 As Signature040
        Public Function367 As Signature040
        ''' <summary>
        ''' Three arrays, each pinned on its own. Passing one array in more than one position gives
        ''' the export several pointers into the same buffer.
        ''' </summary>
        Public Function368 As Signature020
        ''' <summary>
        ''' Six Integers, 24 bytes. In a 64-bit process the fifth and sixth go on the stack.
        ''' </summary>
        Public Function369 As Signature021
        Public Function370 As Signature050
        Public Function371 As Signature050
        Public Function372 As Signature050
        Public Function373 As Signature002
        Public Function374 As Signature011
        Public Function375 As Signature042
        ''' <summary>
        ''' Integer, Integer, array, Integer: 16 bytes. Function384's Signature030 adds a trailing
        ''' Double, for 24 bytes.
        ''' </summary>
        Public Function376 As Signature029
        Public Function377 As Signature133
        Public Function378 As Signature055
        Public Function379 As Signature041
        Public Function380 As Signature008
        Public Function381 As Signature041
        Public Function382 As Signature004
        Public Function383 As Signature039
        Public Function384 As Signature030
        Public Function385 As Signature041
        Public Function386 As Signature050
        Public Function387 As Signature002
        Public Function388 As Signature012
        ''' <summary>
        ''' Thirteen arguments: the String sits right after arg0 and ten Doubles follow it. In a
        ''' 64-bit process, arguments from arg4 onward go on the stack and take 8 bytes each there,
        ''' whatever their type.
        ''' </summary>
        Public Function389 As Signature031
        Public Function390 As Signature006
        Public Function391 As Signature012
        Public Function392 As Signature041
        Public Function393 As Signature121
        Public Function394 As Signature041
        Public Function395 As Signature002
        Public Function396 As Signature012
        Public Function397 As Signature002
        Public Function398 As Signature041
        Public Function399 As Signature041
        Public Function400 As Signature122
        Public Function401 As Signature041
        Public Function402 As Signature135
        Public Function403 As Signature040
        Public Function404 As Signature041
        Public Function405 As Signature135
        ''' <summary>
        ''' Function406 to Function408 each have a different type: Signature033, Signature032 and
        ''' Signature034. They differ in where the String sits and in whether an array follows.
        ''' </summary>
        Public Function406 As Signature033
        Public Function407 As Signature032
        Public Function408 As Signature034
        Public Function409 As Signature134
        Public Function410 As Signature041
        Public Function411 As Signature002
        Public Function412 As Signature002
        Public Function413 As Signature002
        Public Function414 As Signature012
        Public Function415 As Signature002
        Public Function416 As Signature041
        Public Function417 As Signature012
        Public Function418 As Signature002
        Public Function419 As Signature080
        Public Function420 As Signature051
        Public Function421 As Signature027
        Public Function422 As Signature066
        Public Function423 As Signature041
        Public Function424 As Signature050
        ''' <summary>
        ''' Two ANSI Strings after arg0; Function620 shares this type.
        ''' </summary>
        Public Function425 As Signature035
        Public Function426 As Signature002
        ''' <summary>
        ''' String, array and Integer after arg0: 16 bytes. Signature040 on Function029 is the same
        ''' without the trailing Integer.
        ''' </summary>
        Public Function427 As Signature043
        Public Function428 As Signature044
        Public Function429 As Signature002
        Public Function430 As Signature002
        Public Function431 As Signature039
        Public Function432 As Signature039
        ''' <summary>
        ''' Function437 shares this type: one Integer in, IntPtr out.
        ''' </summary>
        Public Function433 As Signature045
        Public Function434 As Signature041
        Public Function435 As Signature012
        Public Function436 As Signature039
        Public Function437 As Signature045
        ''' <summary>
        ''' Function438 to Function443 are six consecutive Signature002 fields.
        ''' </summary>
        Public Function438 As Signature002
        Public Function439 As Signature002
        Public Function440 As Signature002
        Public Function441 As Signature002
        Public Function442 As Signature002
        Public Function443 As Signature002
        Public Function444 As Signature041
        Public Function445 As Signature041
        Public Function446 As Signature041
        Public Function447 As Signature041
        Public Function448 As Signature006
        Public Function449 As Signature012
        ''' <summary>
        ''' Two Integers then three Doubles, 32 bytes.
        ''' </summary>
        Public Function450 As Signature047
        Public Function451 As Signature052
        ''' <summary>
        ''' Eight Doubles after three Integers, 76 bytes. In a 64-bit process the first Double is
        ''' arg3 and goes in XMM3.
        ''' </summary>
        Public Function452 As Signature046
        ''' <summary>
        ''' Three Integers then an array, 16 bytes.
        ''' </summary>
        Public Function453 As Signature048
        Public Function454 As Signature012
        Public Function455 As Signature002
        Public Function456 As Signature012
        Public Function457 As Signature050
        Public Function458 As Signature040
        Public Function459 As Signature050
        Public Function460 As Signature041
        Public Function461 As Signature041
        Public Function462 As Signature050
        Public Function463 As Signature103
        Public Function464 As Signature040
        ''' <summary>
        ''' Integer, String, Double: 16 bytes. Function470, Function533, Function596, Function601,
        ''' Function611 and Function619 share this type.
        ''' </summary>
        Public Function465 As Signature049
        Public Function466 As Signature012
        Public Function467 As Signature034
        ''' <summary>
        ''' Function468, Function469 and Function470 hold Signature001, Signature103 and
        ''' Signature049 in that order. The same sequence recurs at Function531 to Function533,
        ''' Function594 to Function596, Function599 to Function601 and Function609 to Function611.
        ''' </summary>
        Public Function468 As Signature001
        Public Function469 As Signature103
        Public Function470 As Signature049
        Public Function471 As Signature012
        Public Function472 As Signature002
        Public Function473 As Signature002
        Public Function474 As Signature113
        Public Function475 As Signature050
        Public Function476 As Signature050
        ''' <summary>
        ''' Function477 to Function479 hold Signature047, Signature037 and Signature057. Function480
        ''' to Function482 and Function489 to Function491 repeat that sequence.
        ''' </summary>
        Public Function477 As Signature047
        Public Function478 As Signature037
        ''' <summary>
        ''' Integer, Integer, String, Double: 20 bytes. Function482 and Function491 share this type.
        ''' </summary>
        Public Function479 As Signature057
        Public Function480 As Signature047
        Public Function481 As Signature037
        Public Function482 As Signature057
        ''' <summary>
        ''' Integers and Doubles alternate, so in a 64-bit process arg2 goes in XMM2 while arg3, an
        ''' Integer, goes in R9D.
        ''' </summary>
        Public Function483 As Signature058
        Public Function484 As Signature037
        Public Function485 As Signature050
        Public Function486 As Signature006
        Public Function487 As Signature051
        Public Function488 As Signature006
        Public Function489 As Signature047
        Public Function490 As Signature037
        Public Function491 As Signature057
        Public Function492 As Signature050
        Public Function493 As Signature006
        Public Function494 As Signature006
        Public Function495 As Signature050
        Public Function496 As Signature050
        Public Function497 As Signature050
        Public Function498 As Signature051
        ''' <summary>
        ''' Seven Integers, 28 bytes; Function508 and Function577 share this type.
        ''' </summary>
        Public Function499 As Signature059
        ''' <summary>
        ''' Function500 to Function507 are eight consecutive Signature050 fields, each taking three
        ''' Integers.
        ''' </summary>
        Public Function500 As Signature050
        Public Function501 As Signature050
        Public Function502 As Signature050
        Public Function503 As Signature050
        Public Function504 As Signature050
        Public Function505 As Signature050
        Public Function506 As Signature050
        Public Function507 As Signature050
        Public Function508 As Signature059
        ''' <summary>
        ''' Two Integers and a Double, 16 bytes.
        ''' </summary>
        Public Function509 As Signature061
        Public Function510 As Signature006
        Public Function511 As Signature007
        Public Function512 As Signature050
        Public Function513 As Signature039
        Public Function514 As Signature050
        ''' <summary>
        ''' Function515 to Function518 are four consecutive Signature004 fields: Integer, ANSI
        ''' String, Integer.
        ''' </summary>
        Public Function515 As Signature004
        Public Function516 As Signature004
        Public Function517 As Signature004
        Public Function518 As Signature004
        Public Function519 As Signature002
        ''' <summary>
        ''' Same type as Function003: one Integer and six Doubles.
        ''' </summary>
        Public Function520 As Signature003
        ''' <summary>
        ''' Eight Doubles after the Integer, 68 bytes. In a 64-bit process only the first three
        ''' Doubles fit in registers.
        ''' </summary>
        Public Function521 As Signature060
        Public Function522 As Signature002
        Public Function523 As Signature002
        Public Function524 As Signature051
        Public Function525 As Signature006
        Public Function526 As Signature002
        Public Function527 As Signature002
        Public Function528 As Signature004
        Public Function529 As Signature002
        Public Function530 As Signature002
        Public Function531 As Signature001
        Public Function532 As Signature103
        Public Function533 As Signature049
        Public Function534 As Signature011
        Public Function535 As Signature002
        Public Function536 As Signature012
        Public Function537 As Signature042
        Public Function538 As Signature002
        Public Function539 As Signature002
        Public Function540 As Signature050
        Public Function541 As Signature055
        Public Function542 As Signature039
        Public Function543 As Signature012
        Public Function544 As Signature050
        Public Function545 As Signature050
        Public Function546 As Signature002
        Public Function547 As Signature047
        ''' <summary>
        ''' Three Integers and a Double, 20 bytes; Function576 shares this type.
        ''' </summary>
        Public Function548 As Signature062
        Public Function549 As Signature063
        ''' <summary>
        ''' One Double between three leading Integers and one trailing Integer, 24 bytes.
        ''' </summary>
        Public Function550 As Signature071
        Public Function551 As Signature006
        Public Function552 As Signature052
        Public Function553 As Signature052
        ''' <summary>
        ''' Eleven arguments with the String third and four Doubles near the end, 60 bytes in a
        ''' 32-bit process.
        ''' </summary>
        Public Function554 As Signature072
        Public Function555 As Signature051
        Public Function556 As Signature006
        Public Function557 As Signature052
        Public Function558 As Signature051
        Public Function559 As Signature051
        Public Function560 As Signature012
        Public Function561 As Signature037
        Public Function562 As Signature012
        Public Function563 As Signature011
        Public Function564 As Signature002
        Public Function565 As Signature002
        Public Function566 As Signature012
        Public Function567 As Signature041
        Public Function568 As Signature051
        Public Function569 As Signature012
        Public Function570 As Signature002
        Public Function571 As Signature050
        Public Function572 As Signature042
        Public Function573 As Signature042
        ''' <summary>
        ''' Three Integers and three Doubles, 36 bytes.
        ''' </summary>
        Public Function574 As Signature073
        Public Function575 As Signature075
        Public Function576 As Signature062
        Public Function577 As Signature059
        ''' <summary>
        ''' Six Integers and three Doubles; Function585 shares this type. Function579 and
        ''' Function586 share Signature076, which has one more Double.
        ''' </summary>
        Public Function578 As Signature074
        Public Function579 As Signature076
        ''' <summary>
        ''' Seven Integers and three Doubles, 52 bytes.
        ''' </summary>
        Public Function580 As Signature077
        ''' <summary>
        ''' Seven Integers and four Doubles, 60 bytes. In a 64-bit process every Double is past the
        ''' fourth position and goes on the stack.
        ''' </summary>
        Public Function581 As Signature085
        ''' <summary>
        ''' Function584 shares Signature086: seven Integers and one Double.
        ''' </summary>
        Public Function582 As Signature086
        ''' <summary>
        ''' Four Integers then an ANSI String, 20 bytes.
        ''' </summary>
        Public Function583 As Signature087
        Public Function584 As Signature086
        Public Function585 As Signature074
        Public Function586 As Signature076
        ''' <summary>
        ''' Six Integers and a Double, 32 bytes.
        ''' </summary>
        Public Function587 As Signature089
        ''' <summary>
        ''' Function589 shares this type: four Integers and a Double.
        ''' </summary>
        Public Function588 As Signature088
        Public Function589 As Signature088
        Public Function590 As Signature039
        Public Function591 As Signature039
        Public Function592 As Signature002
        Public Function593 As Signature042
        Public Function594 As Signature001
        Public Function595 As Signature103
        Public Function596 As Signature049
        Public Function597 As Signature042
        Public Function598 As Signature002
        Public Function599 As Signature001
        Public Function600 As Signature103
        Public Function601 As Signature049
        Public Function602 As Signature002
        Public Function603 As Signature042
        Public Function604 As Signature042
        Public Function605 As Signature012
        Public Function606 As Signature042
        Public Function607 As Signature042
        Public Function608 As Signature002
        Public Function609 As Signature001
        Public Function610 As Signature103
        Public Function611 As Signature049
        Public Function612 As Signature011
        Public Function613 As Signature042
        Public Function614 As Signature002
        Public Function615 As Signature050
        Public Function616 As Signature004
        ''' <summary>
        ''' A String then three Doubles, 32 bytes.
        ''' </summary>
        Public Function617 As Signature090
        Public Function618 As Signature004
        Public Function619 As Signature049
        Public Function620 As Signature035
        ''' <summary>
        ''' A String then two Integers, 16 bytes.
        ''' </summary>
        Public Function621 As Signature091
        ''' <summary>
        ''' Ten arguments mixing four arrays and five Strings. The type fixes which positions take
        ''' arrays and which take Strings, and a String passed where an array is expected does not
        ''' compile.
        ''' </summary>
        Public Function622 As Signature099
        Public Function623 As Signature002
        Public Function624 As Signature011
        ''' <summary>
        ''' A String, an array and two Integers. Function626 is the same except that its arg2 is an
        ''' IntPtr.
        ''' </summary>
        Public Function625 As Signature100
        Public Function626 As Signature101
        Public Function627 As Signature041
        Public Function628 As Signature041
        ''' <summary>
        ''' Same type as Function313.
        ''' </summary>
        Public Function629 As Signature136
        Public Function630 As Signature012
        Public Function631 As Signature041
        Public Function632 As Signature002
        Public Function633 As Signature002
        ''' <summary>
        ''' It is bound last in New, so whenever New throws this field is still Nothing. The
        ''' finalizer can therefore meet an object with this field unset.
        ''' </summary>
        Public Function634 As Signature002
        ''' <summary>
        ''' Runs in three stages in a fixed order: load the module, test the handle, then bind the
        ''' fields one per line from Function001 to Function634. New calls LoadLibraryW once, so
        ''' each object accounts for one reference on the module. Adding an export means adding a
        ''' Signature type if none fits, a field of that type, and a line here whose Of T names the
        ''' same type. The line's position decides how many fields are already set if an earlier
        ''' lookup throws.
        ''' </summary>
        Public Sub New(ByVal libraryPath As String)
            ' A full path loads that exact file, while a bare name is looked up through the
            ' Windows DLL search order. DLLs that the library itself imports are searched for with
            ' the standard order, which starts at the application's directory, not at the folder
            ' in libraryPath. Loading the same file again returns the same handle and raises the
            ' module's reference count instead of mapping a second copy, so every NativeLibrary
            ' built on one path shares one set of native globals.
            libraryHandle = LoadLibraryW(libraryPath)
            ' LoadLibraryW returns zero on failure. Examples are a path that does not exist, a DLL
            ' the library imports that cannot be found, or a DLL built for the other bitness than
            ' the process. Because SetLastError is set, Marshal.GetLastWin32Error holds the reason
            ' at this point, but only until the next call that sets the last error.
            If libraryHandle = System.IntPtr.Zero Then
                ' Returning here leaves every FunctionNNN field Nothing and libraryHandle at zero,
                ' and New does not throw for a library that fails to load. Callers detect this
                ' case by testing a field for Nothing, as LibrarySession does with Function064.
                Return
            End If
            ' Each export name comes from StringTable by its numeric key, and that key, not the
            ' field name, decides which export a field is bound to. GetProcAddress returns
            ' IntPtr.Zero for a name the library does not export, and
            ' GetDelegateForFunctionPointer throws ArgumentNullException on a zero pointer. So
            ' every one of the 634 names must be exported, or New stops at the first missing one.
            ' At that point libraryHandle is already set and every field below the failing line is
            ' still Nothing. Nothing here checks that an export really takes the parameter list of
            ' the Signature type chosen for it; a mismatch only shows when the delegate is called.
            Function001 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630961595)))
            ' The Of T argument and the field's declared type must name the same delegate;
            ' changing only one of them makes the assignment fail to compile. Here both are
            ' Signature002.
            Function002 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630961502)))
            ' Each line makes exactly one GetProcAddress call, so a successful New makes 634
            ' lookups, one per field, in field order.
            Function003 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature003)(GetProcAddress(libraryHandle, StringTable.GetString(1630961527)))
            ' Binding with Of Signature005 follows Function004's declared type, not its number.
            ' The same holds for Function005 with Signature004 on the next line.
            Function004 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature005)(GetProcAddress(libraryHandle, StringTable.GetString(1630961428)))
            Function005 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630961418)))
            Function006 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630961450)))
            ' The fields are Public and writable, so code outside New can replace a delegate after
            ' binding; nothing here stops that. The key used on this line only decides the
            ' starting value.
            Function007 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630960840)))
            Function008 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature007)(GetProcAddress(libraryHandle, StringTable.GetString(1630960866)))
            Function009 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature008)(GetProcAddress(libraryHandle, StringTable.GetString(1630960780)))
            Function010 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature009)(GetProcAddress(libraryHandle, StringTable.GetString(1630960803)))
            Function011 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature010)(GetProcAddress(libraryHandle, StringTable.GetString(1630960712)))
            Function012 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630960745)))
            Function013 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature011)(GetProcAddress(libraryHandle, StringTable.GetString(1630960648)))
            Function014 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature013)(GetProcAddress(libraryHandle, StringTable.GetString(1630960684)))
            Function015 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature014)(GetProcAddress(libraryHandle, StringTable.GetString(1630961103)))
            ' A missing export at this point leaves Function001 to Function015 set and Function016
            ' onward Nothing, with libraryHandle already holding the module.
            Function016 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature022)(GetProcAddress(libraryHandle, StringTable.GetString(1630961131)))
            Function017 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature023)(GetProcAddress(libraryHandle, StringTable.GetString(1630961039)))
            Function018 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature024)(GetProcAddress(libraryHandle, StringTable.GetString(1630961065)))
            Function019 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature026)(GetProcAddress(libraryHandle, StringTable.GetString(1630960970)))
            Function020 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature024)(GetProcAddress(libraryHandle, StringTable.GetString(1630961006)))
            Function021 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature025)(GetProcAddress(libraryHandle, StringTable.GetString(1630960897)))
            Function022 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature027)(GetProcAddress(libraryHandle, StringTable.GetString(1630945999)))
            Function023 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature023)(GetProcAddress(libraryHandle, StringTable.GetString(1630946019)))
            Function024 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature028)(GetProcAddress(libraryHandle, StringTable.GetString(1630945930)))
            Function025 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630945963)))
            ' Signature036 carries its MarshalAs on arg3 inside the delegate type. The LPWStr
            ' conversion therefore comes with the type chosen here and applies to every Invoke on
            ' Function026.
            Function026 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature036)(GetProcAddress(libraryHandle, StringTable.GetString(1630945865)))
            Function027 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630945896)))
            Function028 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature038)(GetProcAddress(libraryHandle, StringTable.GetString(1630945846)))
            Function029 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630945832)))
            Function030 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630946252)))
            Function031 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630946274)))
            Function032 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630946135)))
            Function033 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature023)(GetProcAddress(libraryHandle, StringTable.GetString(1630946122)))
            Function034 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature005)(GetProcAddress(libraryHandle, StringTable.GetString(1630946065)))
            Function035 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630946059)))
            Function036 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630945526)))
            Function037 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630945512)))
            Function038 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630945417)))
            Function039 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630945455)))
            Function040 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630945344)))
            Function041 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630945401)))
            Function042 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630945305)))
            Function043 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630945343)))
            Function044 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630945745)))
            Function045 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630945781)))
            Function046 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630945679)))
            Function047 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630945698)))
            Function048 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630945600)))
            Function049 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630945636)))
            Function050 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630945565)))
            Function051 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630945587)))
            Function052 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630947037)))
            Function053 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630947070)))
            Function054 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630946967)))
            Function055 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630946954)))
            Function056 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015775)))
            Function057 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630946894)))
            Function058 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630946924)))
            Function059 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630946818)))
            Function060 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630946854)))
            Function061 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630947291)))
            Function062 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature052)(GetProcAddress(libraryHandle, StringTable.GetString(1630947263)))
            Function063 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature054)(GetProcAddress(libraryHandle, StringTable.GetString(1630947164)))
            ' Function064 is the 64th field bound. If any of the first 63 lookups throws, New
            ' throws before this field is set, and LibrarySession receives the exception instead
            ' of seeing a Nothing field.
            Function064 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature053)(GetProcAddress(libraryHandle, StringTable.GetString(1630947191)))
            Function065 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630947081)))
            Function066 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630947107)))
            Function067 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630946502)))
            Function068 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630946554)))
            Function069 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630946456)))
            Function070 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature055)(GetProcAddress(libraryHandle, StringTable.GetString(1630946482)))
            Function071 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature056)(GetProcAddress(libraryHandle, StringTable.GetString(1630946387)))
            Function072 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature064)(GetProcAddress(libraryHandle, StringTable.GetString(1630946308)))
            Function073 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630946340)))
            Function074 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630946781)))
            Function075 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630946808)))
            Function076 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature065)(GetProcAddress(libraryHandle, StringTable.GetString(1630946714)))
            Function077 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature065)(GetProcAddress(libraryHandle, StringTable.GetString(1630946724)))
            Function078 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature066)(GetProcAddress(libraryHandle, StringTable.GetString(1630946630)))
            ' Binding with a Double-returning type makes each Invoke read the result from the
            ' floating-point return register. The same export bound with an Integer-returning type
            ' would read the integer register instead.
            Function079 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature068)(GetProcAddress(libraryHandle, StringTable.GetString(1630946659)))
            Function080 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature067)(GetProcAddress(libraryHandle, StringTable.GetString(1630946575)))
            Function081 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630946603)))
            Function082 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature069)(GetProcAddress(libraryHandle, StringTable.GetString(1630948085)))
            Function083 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630947988)))
            ' With Signature070 bound here, each call copies the returned ANSI text and then frees
            ' the buffer with CoTaskMemFree. Memory the export allocated any other way would be
            ' released through the wrong allocator.
            Function084 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature070)(GetProcAddress(libraryHandle, StringTable.GetString(1631015795)))
            Function085 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature068)(GetProcAddress(libraryHandle, StringTable.GetString(1630947925)))
            Function086 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature078)(GetProcAddress(libraryHandle, StringTable.GetString(1631015699)))
            Function087 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630947863)))
            Function088 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630947892)))
            Function089 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630947882)))
            Function090 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630948299)))
            Function091 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630948328)))
            Function092 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630948227)))
            Function093 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature067)(GetProcAddress(libraryHandle, StringTable.GetString(1630948260)))
            Function094 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630948189)))
            Function095 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630948213)))
            Function096 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature005)(GetProcAddress(libraryHandle, StringTable.GetString(1630948206)))
            Function097 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature005)(GetProcAddress(libraryHandle, StringTable.GetString(1630948103)))
            Function098 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630948128)))
            Function099 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature067)(GetProcAddress(libraryHandle, StringTable.GetString(1630947559)))
            Function100 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature080)(GetProcAddress(libraryHandle, StringTable.GetString(1630947462)))
            Function101 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature082)(GetProcAddress(libraryHandle, StringTable.GetString(1630947495)))
            Function102 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature067)(GetProcAddress(libraryHandle, StringTable.GetString(1630947394)))
            Function103 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630947429)))
            Function104 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature027)(GetProcAddress(libraryHandle, StringTable.GetString(1630947352)))
            Function105 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature081)(GetProcAddress(libraryHandle, StringTable.GetString(1630947364)))
            Function106 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature055)(GetProcAddress(libraryHandle, StringTable.GetString(1630947803)))
            Function107 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature083)(GetProcAddress(libraryHandle, StringTable.GetString(1630947838)))
            Function108 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630947690)))
            Function109 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature084)(GetProcAddress(libraryHandle, StringTable.GetString(1630947584)))
            ' A delegate made by GetDelegateForFunctionPointer holds only the address. It adds no
            ' reference to the module, so the handle in libraryHandle is what keeps the code
            ' mapped while these fields are used.
            Function110 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630947642)))
            Function111 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630949087)))
            Function112 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630949016)))
            Function113 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015730)))
            Function114 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630949054)))
            Function115 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630948935)))
            Function116 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630948967)))
            Function117 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630948889)))
            Function118 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630948923)))
            Function119 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature092)(GetProcAddress(libraryHandle, StringTable.GetString(1630949343)))
            Function120 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature093)(GetProcAddress(libraryHandle, StringTable.GetString(1630949365)))
            Function121 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature094)(GetProcAddress(libraryHandle, StringTable.GetString(1630949359)))
            Function122 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630949253)))
            Function123 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature096)(GetProcAddress(libraryHandle, StringTable.GetString(1630949284)))
            Function124 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature095)(GetProcAddress(libraryHandle, StringTable.GetString(1630949213)))
            Function125 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature094)(GetProcAddress(libraryHandle, StringTable.GetString(1630949240)))
            Function126 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature097)(GetProcAddress(libraryHandle, StringTable.GetString(1630949138)))
            Function127 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature098)(GetProcAddress(libraryHandle, StringTable.GetString(1630949168)))
            Function128 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature102)(GetProcAddress(libraryHandle, StringTable.GetString(1630949163)))
            Function129 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630948553)))
            Function130 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630948487)))
            Function131 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature104)(GetProcAddress(libraryHandle, StringTable.GetString(1630948542)))
            Function132 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630948477)))
            Function133 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630948372)))
            Function134 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630948362)))
            ' Of Signature106 here and Of Signature105 on the next line follow the declared field
            ' types, which run in the reverse order of the field numbers.
            Function135 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature106)(GetProcAddress(libraryHandle, StringTable.GetString(1630948811)))
            Function136 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature105)(GetProcAddress(libraryHandle, StringTable.GetString(1630948753)))
            Function137 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature098)(GetProcAddress(libraryHandle, StringTable.GetString(1630948703)))
            Function138 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature107)(GetProcAddress(libraryHandle, StringTable.GetString(1630948733)))
            Function139 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature108)(GetProcAddress(libraryHandle, StringTable.GetString(1630948638)))
            Function140 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630948659)))
            Function141 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature098)(GetProcAddress(libraryHandle, StringTable.GetString(1630950097)))
            Function142 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature109)(GetProcAddress(libraryHandle, StringTable.GetString(1630950134)))
            Function143 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature110)(GetProcAddress(libraryHandle, StringTable.GetString(1630950122)))
            Function144 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature024)(GetProcAddress(libraryHandle, StringTable.GetString(1630950017)))
            Function145 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature024)(GetProcAddress(libraryHandle, StringTable.GetString(1630950075)))
            Function146 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature098)(GetProcAddress(libraryHandle, StringTable.GetString(1630949981)))
            Function147 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015124)))
            Function148 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature111)(GetProcAddress(libraryHandle, StringTable.GetString(1630949919)))
            Function149 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630949943)))
            Function150 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015112)))
            Function151 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature113)(GetProcAddress(libraryHandle, StringTable.GetString(1630950398)))
            Function152 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature112)(GetProcAddress(libraryHandle, StringTable.GetString(1630950302)))
            Function153 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature114)(GetProcAddress(libraryHandle, StringTable.GetString(1630950324)))
            Function154 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630950318)))
            Function155 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630950219)))
            Function156 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630950165)))
            Function157 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630950196)))
            Function158 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630949589)))
            Function159 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature115)(GetProcAddress(libraryHandle, StringTable.GetString(1631015151)))
            Function160 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature116)(GetProcAddress(libraryHandle, StringTable.GetString(1630949534)))
            Function161 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature084)(GetProcAddress(libraryHandle, StringTable.GetString(1630949560)))
            Function162 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630949471)))
            Function163 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630949503)))
            Function164 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630949394)))
            Function165 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature117)(GetProcAddress(libraryHandle, StringTable.GetString(1630949430)))
            Function166 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630949417)))
            Function167 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630949825)))
            Function168 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630949868)))
            Function169 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature118)(GetProcAddress(libraryHandle, StringTable.GetString(1630949765)))
            Function170 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature107)(GetProcAddress(libraryHandle, StringTable.GetString(1630949820)))
            Function171 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature024)(GetProcAddress(libraryHandle, StringTable.GetString(1630949724)))
            Function172 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630949749)))
            Function173 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630949652)))
            Function174 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630949644)))
            Function175 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630949669)))
            Function176 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630951130)))
            Function177 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630951153)))
            Function178 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630951061)))
            Function179 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630951052)))
            Function180 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630951099)))
            Function181 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951000)))
            Function182 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature081)(GetProcAddress(libraryHandle, StringTable.GetString(1630951033)))
            Function183 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature119)(GetProcAddress(libraryHandle, StringTable.GetString(1630950913)))
            Function184 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630950958)))
            Function185 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630951362)))
            Function186 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630951398)))
            Function187 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature065)(GetProcAddress(libraryHandle, StringTable.GetString(1630951321)))
            Function188 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951359)))
            Function189 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630951262)))
            Function190 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951288)))
            Function191 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630951187)))
            Function192 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951229)))
            Function193 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature123)(GetProcAddress(libraryHandle, StringTable.GetString(1630950621)))
            Function194 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature065)(GetProcAddress(libraryHandle, StringTable.GetString(1630950654)))
            Function195 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature124)(GetProcAddress(libraryHandle, StringTable.GetString(1630950552)))
            Function196 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630950402)))
            Function197 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature125)(GetProcAddress(libraryHandle, StringTable.GetString(1630950436)))
            Function198 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature125)(GetProcAddress(libraryHandle, StringTable.GetString(1630950895)))
            Function199 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630950794)))
            Function200 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630950830)))
            Function201 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630950730)))
            Function202 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630950764)))
            Function203 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630950662)))
            Function204 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630950712)))
            Function205 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature125)(GetProcAddress(libraryHandle, StringTable.GetString(1630952147)))
            Function206 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature127)(GetProcAddress(libraryHandle, StringTable.GetString(1630952178)))
            Function207 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630952092)))
            Function208 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630952126)))
            Function209 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature070)(GetProcAddress(libraryHandle, StringTable.GetString(1630952018)))
            Function210 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630952062)))
            Function211 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630951960)))
            Function212 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630951974)))
            Function213 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature054)(GetProcAddress(libraryHandle, StringTable.GetString(1630952393)))
            Function214 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630952382)))
            Function215 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature065)(GetProcAddress(libraryHandle, StringTable.GetString(1630952263)))
            Function216 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630952296)))
            Function217 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature126)(GetProcAddress(libraryHandle, StringTable.GetString(1630952247)))
            Function218 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951637)))
            Function219 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630951664)))
            Function220 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630951574)))
            Function221 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951604)))
            Function222 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630951596)))
            Function223 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature052)(GetProcAddress(libraryHandle, StringTable.GetString(1630951502)))
            Function224 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951529)))
            Function225 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951477)))
            Function226 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630951890)))
            Function227 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630951908)))
            Function228 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630951810)))
            Function229 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630951851)))
            Function230 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630951793)))
            Function231 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630951697)))
            Function232 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630951731)))
            Function233 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953176)))
            Function234 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630953189)))
            Function235 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953093)))
            Function236 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630953124)))
            Function237 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630953027)))
            Function238 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953065)))
            Function239 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630952969)))
            Function240 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature069)(GetProcAddress(libraryHandle, StringTable.GetString(1630953428)))
            Function241 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953457)))
            Function242 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953372)))
            Function243 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953304)))
            Function244 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953343)))
            Function245 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630953243)))
            Function246 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630952641)))
            Function247 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630952684)))
            Function248 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature070)(GetProcAddress(libraryHandle, StringTable.GetString(1630952591)))
            Function249 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630952617)))
            Function250 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630952560)))
            Function251 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630952467)))
            Function252 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature128)(GetProcAddress(libraryHandle, StringTable.GetString(1630952511)))
            Function253 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630952922)))
            Function254 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630952954)))
            Function255 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630952857)))
            Function256 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature129)(GetProcAddress(libraryHandle, StringTable.GetString(1630952889)))
            Function257 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630952768)))
            Function258 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature130)(GetProcAddress(libraryHandle, StringTable.GetString(1630952802)))
            Function259 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630952716)))
            Function260 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630952739)))
            Function261 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature129)(GetProcAddress(libraryHandle, StringTable.GetString(1630970561)))
            Function262 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature131)(GetProcAddress(libraryHandle, StringTable.GetString(1630970595)))
            Function263 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature132)(GetProcAddress(libraryHandle, StringTable.GetString(1630970499)))
            Function264 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature131)(GetProcAddress(libraryHandle, StringTable.GetString(1630970542)))
            Function265 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630970445)))
            Function266 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630970791)))
            Function267 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature134)(GetProcAddress(libraryHandle, StringTable.GetString(1630970695)))
            Function268 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630970634)))
            Function269 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature070)(GetProcAddress(libraryHandle, StringTable.GetString(1630970671)))
            Function270 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature070)(GetProcAddress(libraryHandle, StringTable.GetString(1630970096)))
            Function271 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630970010)))
            Function272 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630969951)))
            Function273 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630971634)))
            Function274 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971548)))
            Function275 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630971569)))
            Function276 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1631015092)))
            Function277 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630971510)))
            Function278 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature127)(GetProcAddress(libraryHandle, StringTable.GetString(1630971421)))
            Function279 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630971451)))
            Function280 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971855)))
            Function281 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630971800)))
            Function282 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature065)(GetProcAddress(libraryHandle, StringTable.GetString(1630971818)))
            Function283 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630971751)))
            Function284 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630971708)))
            Function285 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630971080)))
            Function286 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971036)))
            Function287 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630971044)))
            Function288 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630970914)))
            Function289 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971354)))
            Function290 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630971387)))
            Function291 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971289)))
            Function292 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971326)))
            Function293 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630971217)))
            Function294 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971260)))
            Function295 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630971161)))
            Function296 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630971194)))
            Function297 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972639)))
            Function298 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630972669)))
            Function299 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature079)(GetProcAddress(libraryHandle, StringTable.GetString(1630972573)))
            ' Worked case of a failed lookup: if the export for this line is missing, Function001
            ' to Function299 hold delegates, Function300 to Function634 stay Nothing, and
            ' libraryHandle is nonzero when the exception leaves New.
            Function300 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1631015082)))
            Function301 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature125)(GetProcAddress(libraryHandle, StringTable.GetString(1630972435)))
            Function302 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630972467)))
            Function303 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630972895)))
            Function304 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630972921)))
            Function305 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630972828)))
            Function306 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630972848)))
            Function307 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630972842)))
            Function308 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972687)))
            Function309 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972718)))
            Function310 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature133)(GetProcAddress(libraryHandle, StringTable.GetString(1630972099)))
            Function311 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630972075)))
            Function312 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630971977)))
            Function313 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature136)(GetProcAddress(libraryHandle, StringTable.GetString(1631014991)))
            Function314 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature068)(GetProcAddress(libraryHandle, StringTable.GetString(1630971951)))
            Function315 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature067)(GetProcAddress(libraryHandle, StringTable.GetString(1630972405)))
            Function316 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature015)(GetProcAddress(libraryHandle, StringTable.GetString(1630972307)))
            Function317 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972345)))
            Function318 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972251)))
            Function319 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972262)))
            Function320 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature127)(GetProcAddress(libraryHandle, StringTable.GetString(1630972165)))
            Function321 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630972223)))
            Function322 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature128)(GetProcAddress(libraryHandle, StringTable.GetString(1630973651)))
            Function323 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630973686)))
            Function324 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630973675)))
            Function325 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630973583)))
            Function326 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature016)(GetProcAddress(libraryHandle, StringTable.GetString(1630973601)))
            Function327 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630973840)))
            Function328 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature017)(GetProcAddress(libraryHandle, StringTable.GetString(1630973875)))
            Function329 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature017)(GetProcAddress(libraryHandle, StringTable.GetString(1630973776)))
            Function330 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature131)(GetProcAddress(libraryHandle, StringTable.GetString(1630973816)))
            Function331 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature132)(GetProcAddress(libraryHandle, StringTable.GetString(1630973723)))
            Function332 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973729)))
            Function333 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630973132)))
            Function334 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature133)(GetProcAddress(libraryHandle, StringTable.GetString(1630973166)))
            Function335 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature133)(GetProcAddress(libraryHandle, StringTable.GetString(1630973065)))
            Function336 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973012)))
            Function337 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630973040)))
            Function338 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630972954)))
            Function339 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630972985)))
            Function340 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973394)))
            Function341 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973385)))
            Function342 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973410)))
            Function343 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973319)))
            Function344 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973369)))
            Function345 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973249)))
            Function346 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973292)))
            Function347 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973188)))
            Function348 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630973218)))
            Function349 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature019)(GetProcAddress(libraryHandle, StringTable.GetString(1630974683)))
            Function350 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630974715)))
            Function351 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630974621)))
            Function352 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630974654)))
            Function353 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630974556)))
            Function354 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630974579)))
            Function355 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630974487)))
            Function356 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015021)))
            Function357 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631014918)))
            Function358 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630974517)))
            Function359 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature120)(GetProcAddress(libraryHandle, StringTable.GetString(1630974506)))
            Function360 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630974924)))
            Function361 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature018)(GetProcAddress(libraryHandle, StringTable.GetString(1630974949)))
            Function362 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630974852)))
            Function363 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature134)(GetProcAddress(libraryHandle, StringTable.GetString(1630974911)))
            Function364 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630974812)))
            Function365 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630974836)))
            Function366 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630974824)))
            Function367 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630974732)))
            Function368 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature020)(GetProcAddress(libraryHandle, StringTable.GetString(1630974764)))
            ' The keys on neighbouring lines are not in ascending order. The order of the lines,
            ' not of the keys, decides which fields are already set when a lookup fails.
            Function369 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature021)(GetProcAddress(libraryHandle, StringTable.GetString(1630974149)))
            Function370 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1631014974)))
            Function371 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630974107)))
            Function372 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630974138)))
            Function373 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630974042)))
            Function374 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature011)(GetProcAddress(libraryHandle, StringTable.GetString(1630974065)))
            Function375 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630974056)))
            Function376 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature029)(GetProcAddress(libraryHandle, StringTable.GetString(1630973964)))
            Function377 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature133)(GetProcAddress(libraryHandle, StringTable.GetString(1630974403)))
            Function378 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature055)(GetProcAddress(libraryHandle, StringTable.GetString(1630974434)))
            Function379 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630974343)))
            Function380 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature008)(GetProcAddress(libraryHandle, StringTable.GetString(1630974393)))
            Function381 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015382)))
            Function382 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630974300)))
            Function383 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630974334)))
            Function384 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature030)(GetProcAddress(libraryHandle, StringTable.GetString(1630974212)))
            Function385 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630974269)))
            Function386 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630974251)))
            Function387 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975733)))
            Function388 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630975724)))
            Function389 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature031)(GetProcAddress(libraryHandle, StringTable.GetString(1630975631)))
            Function390 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630975663)))
            Function391 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630975566)))
            Function392 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975599)))
            Function393 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature121)(GetProcAddress(libraryHandle, StringTable.GetString(1630975498)))
            Function394 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975531)))
            Function395 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975986)))
            Function396 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630975899)))
            Function397 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975815)))
            Function398 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975865)))
            Function399 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975745)))
            Function400 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature122)(GetProcAddress(libraryHandle, StringTable.GetString(1630975780)))
            Function401 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975199)))
            Function402 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630975223)))
            Function403 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630975208)))
            Function404 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975115)))
            Function405 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature135)(GetProcAddress(libraryHandle, StringTable.GetString(1630975150)))
            Function406 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature033)(GetProcAddress(libraryHandle, StringTable.GetString(1630975046)))
            Function407 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature032)(GetProcAddress(libraryHandle, StringTable.GetString(1630975098)))
            Function408 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature034)(GetProcAddress(libraryHandle, StringTable.GetString(1630974980)))
            Function409 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature134)(GetProcAddress(libraryHandle, StringTable.GetString(1630975039)))
            Function410 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630975443)))
            Function411 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975472)))
            Function412 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975419)))
            Function413 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975320)))
            Function414 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630975234)))
            Function415 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630975279)))
            Function416 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1631015373)))
            Function417 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630976660)))
            Function418 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976686)))
            Function419 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature080)(GetProcAddress(libraryHandle, StringTable.GetString(1630976589)))
            Function420 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630976616)))
            Function421 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature027)(GetProcAddress(libraryHandle, StringTable.GetString(1630976525)))
            Function422 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature066)(GetProcAddress(libraryHandle, StringTable.GetString(1630976556)))
            Function423 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630976973)))
            Function424 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630976992)))
            Function425 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature035)(GetProcAddress(libraryHandle, StringTable.GetString(1630976923)))
            Function426 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976956)))
            Function427 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature043)(GetProcAddress(libraryHandle, StringTable.GetString(1630976863)))
            Function428 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature044)(GetProcAddress(libraryHandle, StringTable.GetString(1630976870)))
            Function429 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976783)))
            Function430 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976802)))
            Function431 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630976219)))
            Function432 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630976130)))
            Function433 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature045)(GetProcAddress(libraryHandle, StringTable.GetString(1630976160)))
            Function434 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630976064)))
            Function435 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630976120)))
            Function436 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630976016)))
            Function437 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature045)(GetProcAddress(libraryHandle, StringTable.GetString(1630976009)))
            Function438 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976044)))
            Function439 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976481)))
            Function440 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976390)))
            Function441 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976447)))
            Function442 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1631015406)))
            Function443 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630976337)))
            Function444 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630976367)))
            Function445 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630976270)))
            Function446 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630976289)))
            Function447 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630977733)))
            Function448 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630977784)))
            Function449 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1631015296)))
            Function450 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature047)(GetProcAddress(libraryHandle, StringTable.GetString(1630977683)))
            Function451 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature052)(GetProcAddress(libraryHandle, StringTable.GetString(1630977631)))
            Function452 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature046)(GetProcAddress(libraryHandle, StringTable.GetString(1630977662)))
            Function453 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature048)(GetProcAddress(libraryHandle, StringTable.GetString(1630977567)))
            Function454 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630978003)))
            Function455 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630978036)))
            Function456 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630978031)))
            Function457 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630977822)))
            Function458 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630977227)))
            Function459 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630977175)))
            Function460 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630977162)))
            Function461 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630977192)))
            Function462 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630977141)))
            Function463 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630977476)))
            Function464 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature040)(GetProcAddress(libraryHandle, StringTable.GetString(1630977533)))
            Function465 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630977432)))
            Function466 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630977395)))
            Function467 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature034)(GetProcAddress(libraryHandle, StringTable.GetString(1630977309)))
            Function468 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630977318)))
            Function469 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630962393)))
            Function470 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630962424)))
            Function471 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630962334)))
            Function472 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630962354)))
            Function473 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630962258)))
            Function474 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature113)(GetProcAddress(libraryHandle, StringTable.GetString(1630962288)))
            Function475 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630962283)))
            Function476 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630962231)))
            Function477 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature047)(GetProcAddress(libraryHandle, StringTable.GetString(1630962652)))
            Function478 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630962662)))
            Function479 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature057)(GetProcAddress(libraryHandle, StringTable.GetString(1630962612)))
            Function480 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature047)(GetProcAddress(libraryHandle, StringTable.GetString(1630962521)))
            Function481 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630962535)))
            Function482 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature057)(GetProcAddress(libraryHandle, StringTable.GetString(1630962441)))
            Function483 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature058)(GetProcAddress(libraryHandle, StringTable.GetString(1630961874)))
            Function484 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630961912)))
            Function485 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630961817)))
            Function486 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630961829)))
            Function487 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630961735)))
            Function488 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630961772)))
            Function489 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature047)(GetProcAddress(libraryHandle, StringTable.GetString(1630962134)))
            Function490 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630962166)))
            Function491 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature057)(GetProcAddress(libraryHandle, StringTable.GetString(1630962066)))
            Function492 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630962109)))
            Function493 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630962012)))
            Function494 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630962043)))
            Function495 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630961921)))
            Function496 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630961953)))
            Function497 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963392)))
            Function498 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630963432)))
            Function499 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature059)(GetProcAddress(libraryHandle, StringTable.GetString(1630963343)))
            Function500 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963371)))
            Function501 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963223)))
            Function502 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963250)))
            Function503 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963665)))
            Function504 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963709)))
            Function505 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963643)))
            Function506 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963526)))
            Function507 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630963508)))
            Function508 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature059)(GetProcAddress(libraryHandle, StringTable.GetString(1630962903)))
            Function509 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature061)(GetProcAddress(libraryHandle, StringTable.GetString(1630962931)))
            Function510 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630962846)))
            Function511 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature007)(GetProcAddress(libraryHandle, StringTable.GetString(1630962878)))
            Function512 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630962757)))
            Function513 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630962791)))
            Function514 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630962688)))
            Function515 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630962720)))
            Function516 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630963142)))
            Function517 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630963170)))
            Function518 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630963074)))
            Function519 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630963106)))
            Function520 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature003)(GetProcAddress(libraryHandle, StringTable.GetString(1630963015)))
            Function521 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature060)(GetProcAddress(libraryHandle, StringTable.GetString(1630963066)))
            Function522 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630962969)))
            Function523 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630962981)))
            Function524 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630964420)))
            Function525 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630964453)))
            Function526 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630964378)))
            Function527 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630964415)))
            Function528 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630964319)))
            Function529 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1631015329)))
            Function530 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630964336)))
            Function531 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630964329)))
            Function532 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630964236)))
            Function533 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630964259)))
            Function534 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature011)(GetProcAddress(libraryHandle, StringTable.GetString(1630964673)))
            Function535 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630964639)))
            Function536 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630964657)))
            Function537 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630964565)))
            Function538 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630963748)))
            Function539 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630964166)))
            Function540 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630964097)))
            Function541 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature055)(GetProcAddress(libraryHandle, StringTable.GetString(1630964136)))
            Function542 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630964083)))
            Function543 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630963993)))
            Function544 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630965453)))
            Function545 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630965404)))
            Function546 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630965409)))
            Function547 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature047)(GetProcAddress(libraryHandle, StringTable.GetString(1630965337)))
            Function548 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature062)(GetProcAddress(libraryHandle, StringTable.GetString(1630965375)))
            Function549 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature063)(GetProcAddress(libraryHandle, StringTable.GetString(1630965275)))
            Function550 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature071)(GetProcAddress(libraryHandle, StringTable.GetString(1630965283)))
            Function551 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630965707)))
            Function552 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature052)(GetProcAddress(libraryHandle, StringTable.GetString(1630965654)))
            Function553 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature052)(GetProcAddress(libraryHandle, StringTable.GetString(1630965695)))
            Function554 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature072)(GetProcAddress(libraryHandle, StringTable.GetString(1630965592)))
            Function555 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630965602)))
            Function556 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature006)(GetProcAddress(libraryHandle, StringTable.GetString(1630965504)))
            Function557 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature052)(GetProcAddress(libraryHandle, StringTable.GetString(1630965542)))
            Function558 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630964934)))
            Function559 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630964883)))
            Function560 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630964921)))
            Function561 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature037)(GetProcAddress(libraryHandle, StringTable.GetString(1630964825)))
            Function562 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1631015232)))
            Function563 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature011)(GetProcAddress(libraryHandle, StringTable.GetString(1630964761)))
            Function564 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630964793)))
            Function565 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630965213)))
            Function566 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630965239)))
            Function567 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630965225)))
            Function568 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature051)(GetProcAddress(libraryHandle, StringTable.GetString(1630965128)))
            Function569 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1631015269)))
            Function570 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630965079)))
            Function571 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630966495)))
            Function572 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630966527)))
            Function573 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630966428)))
            Function574 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature073)(GetProcAddress(libraryHandle, StringTable.GetString(1630966411)))
            Function575 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature075)(GetProcAddress(libraryHandle, StringTable.GetString(1630966357)))
            Function576 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature062)(GetProcAddress(libraryHandle, StringTable.GetString(1630966387)))
            Function577 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature059)(GetProcAddress(libraryHandle, StringTable.GetString(1630966301)))
            Function578 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature074)(GetProcAddress(libraryHandle, StringTable.GetString(1630966329)))
            Function579 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature076)(GetProcAddress(libraryHandle, StringTable.GetString(1630966723)))
            Function580 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature077)(GetProcAddress(libraryHandle, StringTable.GetString(1630966673)))
            Function581 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature085)(GetProcAddress(libraryHandle, StringTable.GetString(1630966719)))
            Function582 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature086)(GetProcAddress(libraryHandle, StringTable.GetString(1630966593)))
            Function583 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature087)(GetProcAddress(libraryHandle, StringTable.GetString(1630966639)))
            Function584 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature086)(GetProcAddress(libraryHandle, StringTable.GetString(1630966537)))
            Function585 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature074)(GetProcAddress(libraryHandle, StringTable.GetString(1630966571)))
            Function586 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature076)(GetProcAddress(libraryHandle, StringTable.GetString(1630966007)))
            Function587 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature089)(GetProcAddress(libraryHandle, StringTable.GetString(1630965919)))
            Function588 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature088)(GetProcAddress(libraryHandle, StringTable.GetString(1630965946)))
            Function589 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature088)(GetProcAddress(libraryHandle, StringTable.GetString(1630965828)))
            Function590 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630965804)))
            Function591 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature039)(GetProcAddress(libraryHandle, StringTable.GetString(1630966214)))
            Function592 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630966264)))
            Function593 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630966163)))
            Function594 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630966204)))
            Function595 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630966103)))
            Function596 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630966134)))
            Function597 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630967519)))
            Function598 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630967526)))
            Function599 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630967429)))
            Function600 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630967457)))
            Function601 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630967369)))
            Function602 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630967312)))
            Function603 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630967306)))
            Function604 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630967340)))
            Function605 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630967745)))
            Function606 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630967781)))
            Function607 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630967711)))
            Function608 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630967740)))
            Function609 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature001)(GetProcAddress(libraryHandle, StringTable.GetString(1630967635)))
            Function610 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature103)(GetProcAddress(libraryHandle, StringTable.GetString(1630967679)))
            Function611 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630967559)))
            Function612 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature011)(GetProcAddress(libraryHandle, StringTable.GetString(1630967031)))
            Function613 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature042)(GetProcAddress(libraryHandle, StringTable.GetString(1630966853)))
            Function614 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630966886)))
            Function615 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature050)(GetProcAddress(libraryHandle, StringTable.GetString(1630966788)))
            Function616 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630966823)))
            Function617 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature090)(GetProcAddress(libraryHandle, StringTable.GetString(1630967235)))
            Function618 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature004)(GetProcAddress(libraryHandle, StringTable.GetString(1630967188)))
            Function619 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature049)(GetProcAddress(libraryHandle, StringTable.GetString(1630967224)))
            Function620 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature035)(GetProcAddress(libraryHandle, StringTable.GetString(1630967105)))
            Function621 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature091)(GetProcAddress(libraryHandle, StringTable.GetString(1630967148)))
            ' Signature099 is bound exactly like the simpler types. Pinning its four arrays and
            ' converting its five Strings happen on each Invoke, not here.
            Function622 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature099)(GetProcAddress(libraryHandle, StringTable.GetString(1630967053)))
            Function623 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630967076)))
            Function624 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature011)(GetProcAddress(libraryHandle, StringTable.GetString(1630968536)))
            Function625 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature100)(GetProcAddress(libraryHandle, StringTable.GetString(1630968560)))
            Function626 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature101)(GetProcAddress(libraryHandle, StringTable.GetString(1630968478)))
            Function627 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630968486)))
            Function628 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630968391)))
            Function629 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature136)(GetProcAddress(libraryHandle, StringTable.GetString(1631015199)))
            Function630 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature012)(GetProcAddress(libraryHandle, StringTable.GetString(1630968442)))
            Function631 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature041)(GetProcAddress(libraryHandle, StringTable.GetString(1630968338)))
            Function632 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630968329)))
            ' If this lookup throws, every field except Function634 is already set. That is the
            ' most complete state a failed New can leave.
            Function633 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1630968790)))
            ' New reaches End Sub only when every lookup above succeeded, and in that case all 634
            ' fields are set.
            Function634 = System.Runtime.InteropServices.Marshal.GetDelegateForFunctionPointer(Of Signature002)(GetProcAddress(libraryHandle, StringTable.GetString(1631015218)))
        End Sub

        ''' <summary>
        ''' Runs on the finalizer thread at a time the garbage collector picks, possibly not until
        ''' process exit. It also runs for an object whose constructor threw partway or whose
        ''' LoadLibraryW returned zero. Other managed objects this one refers to may already have
        ''' been finalized by then. The Finally makes the base finalizer run even when
        ''' ReleaseLibrary throws.
        ''' </summary>
        Protected Overrides Sub Finalize()
            ' The Try wraps only the release call, so an exception from it cannot skip the base
            ' finalizer. There is no Catch, so such an exception still propagates out of Finalize
            ' after the Finally has run.
            Try
                ' Reached in each state an object can be in: no module loaded, a module with only
                ' some fields bound, or a fully bound module. The first case also covers
                ' LoadLibraryW returning zero.
                Me.ReleaseLibrary()
            Finally
                ' Object.Finalize does nothing itself. Calling it keeps the usual rule that an
                ' override ends by running the base finalizer.
                MyBase.Finalize()
            End Try
        End Sub

        ''' <summary>
        ''' None of these delegates carries UnmanagedFunctionPointerAttribute, so calls use the
        ''' platform default convention. In a 32-bit process that is stdcall, where the callee
        ''' removes its own arguments from the stack. The byte counts below are that stack size: 4
        ''' for each Integer, String, Byte() or IntPtr and 8 for each Double. For example,
        ''' Signature001 takes 4 + 3 × 8 = 28 bytes, and an export that expects a different total
        ''' leaves the stack unbalanced after the call. String parameters marshal as ANSI unless
        ''' marked LPWStr; they are copied for the call and are in-only, so native writes to them
        ''' are lost. Byte() arrays are pinned and passed as a pointer to the first element with no
        ''' length, so native writes land in the array, which must be large enough for them; Nothing
        ''' passes a null pointer.
        ''' </summary>
        Friend Delegate Function Signature001(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double) As Integer
        ''' <summary>
        ''' Two Integers, 8 bytes. Signature054, 121, 122 and 128 take the same two Integers and
        ''' differ only in return type. The type chosen for a field therefore decides how the
        ''' returned value is read, and a pointer-sized result read through this Integer return is
        ''' cut to 32 bits in a 64-bit process.
        ''' </summary>
        Friend Delegate Function Signature002(ByVal arg0 As Integer, ByVal arg1 As Integer) As Integer
        ''' <summary>
        ''' Six Doubles after the Integer: 4 + 6 × 8 = 52 bytes.
        ''' </summary>
        Friend Delegate Function Signature003(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double) As Integer
        ''' <summary>
        ''' 12 bytes, with the String sent as ANSI and in-only. Signature044 and Signature117 take
        ''' the same parameters but return IntPtr.
        ''' </summary>
        Friend Delegate Function Signature004(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer) As Integer
        ''' <summary>
        ''' 12 bytes. The Byte() comes before the String here, the reverse of Signature040, and the
        ''' two cannot stand in for each other even though both total 12 bytes.
        ''' </summary>
        Friend Delegate Function Signature005(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As String) As Integer
        ''' <summary>
        ''' 12 bytes. The array is pinned only for the duration of the call, so the native side must
        ''' not keep its address afterwards.
        ''' </summary>
        Friend Delegate Function Signature006(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Byte()) As Integer
        ''' <summary>
        ''' Two arrays, 12 bytes. Each is pinned separately, so the native side receives two
        ''' unrelated addresses and neither length.
        ''' </summary>
        Friend Delegate Function Signature007(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Byte()) As Integer
        ''' <summary>
        ''' 12 bytes; the array pointer sits between the two Integers.
        ''' </summary>
        Friend Delegate Function Signature008(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Integer) As Integer
        ''' <summary>
        ''' One array and four Integers, 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature009(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 12 bytes. The IntPtr is passed as a raw address, so the memory it points to must stay
        ''' valid until the call returns, and managed memory must be pinned for that time.
        ''' </summary>
        Friend Delegate Function Signature010(ByVal arg0 As Integer, ByVal arg1 As System.IntPtr, ByVal arg2 As Integer) As Integer
        ''' <summary>
        ''' Two Doubles: 4 + 2 × 8 = 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature011(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double) As Integer
        ''' <summary>
        ''' 8 bytes. Signature016, 125 and 133 take the same Integer and String and return Double,
        ''' IntPtr and String instead of Integer.
        ''' </summary>
        Friend Delegate Function Signature012(ByVal arg0 As Integer, ByVal arg1 As String) As Integer
        ''' <summary>
        ''' Four Doubles and two Integers: 4 + 32 + 8 = 44 bytes.
        ''' </summary>
        Friend Delegate Function Signature013(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Integer, ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' Four Doubles, an Integer, a String and an Integer: 4 + 32 + 12 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature014(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Integer, ByVal arg6 As String, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' Five Integers, 20 bytes. A String return is read as a null-terminated ANSI buffer. The
        ''' marshaler copies it and then frees the native pointer with CoTaskMemFree, so the export
        ''' must return memory that CoTaskMemFree can release; a null pointer comes back as Nothing.
        ''' The same rule applies to every String return below.
        ''' </summary>
        Friend Delegate Function Signature015(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer) As String
        ''' <summary>
        ''' 8 bytes, the same parameters as Signature012 but with a Double return.
        ''' </summary>
        Friend Delegate Function Signature016(ByVal arg0 As Integer, ByVal arg1 As String) As Double
        ''' <summary>
        ''' A Double and two ANSI strings: 4 + 8 + 4 + 4 = 20 bytes. The String return follows the
        ''' CoTaskMemFree rule given at Signature015.
        ''' </summary>
        Friend Delegate Function Signature017(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As String, ByVal arg3 As String) As String
        ''' <summary>
        ''' 4 + 8 + 4 = 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature018(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Integer) As Integer
        ''' <summary>
        ''' 16 bytes; the array is followed by two Integers.
        ''' </summary>
        Friend Delegate Function Signature019(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Integer, ByVal arg3 As Integer) As Integer
        ''' <summary>
        ''' Three arrays, 16 bytes, each pinned on its own.
        ''' </summary>
        Friend Delegate Function Signature020(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Byte(), ByVal arg3 As Byte()) As Integer
        ''' <summary>
        ''' Six Integers, 24 bytes.
        ''' </summary>
        Friend Delegate Function Signature021(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 × 8 + 4 + 4 + 8 + 4 + 4 = 60 bytes. The Double in the eighth position comes after
        ''' the array and an Integer, so the parameters are not grouped by type and their order must
        ''' match exactly.
        ''' </summary>
        Friend Delegate Function Signature022(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Byte(), ByVal arg6 As Integer, ByVal arg7 As Double, ByVal arg8 As Integer, ByVal arg9 As Integer) As Integer
        ''' <summary>
        ''' 44 bytes. This is Signature024 with a Byte() instead of a String in the sixth position:
        ''' the stack size is the same, but the array is pinned and writable while the String is a
        ''' copy and in-only.
        ''' </summary>
        Friend Delegate Function Signature023(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Byte(), ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' Four Doubles, a String and an Integer: 4 + 32 + 4 + 4 = 44 bytes.
        ''' </summary>
        Friend Delegate Function Signature024(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As String, ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' Three Integers, nine Doubles and two Strings: 12 + 72 + 8 = 92 bytes, the largest stack
        ''' size here, shared with Signature031.
        ''' </summary>
        Friend Delegate Function Signature025(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Integer, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As String, ByVal arg9 As String, ByVal arg10 As Double, ByVal arg11 As Double, ByVal arg12 As Double, ByVal arg13 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 + 8 + 4 = 52 bytes.
        ''' </summary>
        Friend Delegate Function Signature026(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Integer, ByVal arg6 As Double, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' Four Integers and an array, 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature027(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Byte()) As Integer
        ''' <summary>
        ''' 4 + 4 + 32 + 4 = 44 bytes. The String comes before the Doubles, unlike Signature024,
        ''' which has the same total.
        ''' </summary>
        Friend Delegate Function Signature028(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature029(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Byte(), ByVal arg3 As Integer) As Integer
        ''' <summary>
        ''' 16 + 8 = 24 bytes.
        ''' </summary>
        Friend Delegate Function Signature030(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Byte(), ByVal arg3 As Integer, ByVal arg4 As Double) As Integer
        ''' <summary>
        ''' Ten Doubles between the String and the last Integer: 4 + 4 + 80 + 4 = 92 bytes.
        ''' </summary>
        Friend Delegate Function Signature031(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double, ByVal arg9 As Double, ByVal arg10 As Double, ByVal arg11 As Double, ByVal arg12 As Integer) As Integer
        ''' <summary>
        ''' 24 bytes; the array comes last.
        ''' </summary>
        Friend Delegate Function Signature032(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Byte()) As Integer
        ''' <summary>
        ''' 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature033(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 16 bytes; the String comes last.
        ''' </summary>
        Friend Delegate Function Signature034(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As String) As Integer
        ''' <summary>
        ''' Two ANSI strings, 12 bytes.
        ''' </summary>
        Friend Delegate Function Signature035(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As String) As Integer
        ''' <summary>
        ''' 16 bytes. arg1 goes as ANSI and arg3 as UTF-16 through LPWStr, so the same text passed
        ''' in both positions arrives in two encodings. Only arg3 keeps characters outside the ANSI
        ''' code page.
        ''' </summary>
        Friend Delegate Function Signature036(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal arg3 As String) As Integer
        ''' <summary>
        ''' Two Integers and four Doubles: 8 + 32 = 40 bytes.
        ''' </summary>
        Friend Delegate Function Signature037(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double) As Integer
        ''' <summary>
        ''' Two raw addresses and an Integer, 16 bytes. Nothing is pinned or copied for the IntPtr
        ''' arguments.
        ''' </summary>
        Friend Delegate Function Signature038(ByVal arg0 As Integer, ByVal arg1 As System.IntPtr, ByVal arg2 As System.IntPtr, ByVal arg3 As Integer) As Integer
        ''' <summary>
        ''' 8 bytes. Signature126 and Signature129 take the same parameters and return String and
        ''' IntPtr.
        ''' </summary>
        Friend Delegate Function Signature039(ByVal arg0 As Integer, ByVal arg1 As Byte()) As Integer
        ''' <summary>
        ''' 12 bytes; the order is String then array, the reverse of Signature005.
        ''' </summary>
        Friend Delegate Function Signature040(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Byte()) As Integer
        ''' <summary>
        ''' A single Integer, 4 bytes. Signature045, 120, 127 and 135 take the same argument and
        ''' return IntPtr, String, IntPtr and Double.
        ''' </summary>
        Friend Delegate Function Signature041(ByVal arg0 As Integer) As Integer
        ''' <summary>
        ''' 4 + 8 = 12 bytes.
        ''' </summary>
        Friend Delegate Function Signature042(ByVal arg0 As Integer, ByVal arg1 As Double) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature043(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Byte(), ByVal arg3 As Integer) As Integer
        ''' <summary>
        ''' 12 bytes, the same shape as Signature117. An IntPtr return is passed through unchanged:
        ''' nothing is copied or freed, and its width is 4 bytes in a 32-bit process and 8 in a
        ''' 64-bit one. This applies to every IntPtr return below.
        ''' </summary>
        Friend Delegate Function Signature044(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer) As System.IntPtr
        ''' <summary>
        ''' 4 bytes; identical in shape to Signature127.
        ''' </summary>
        Friend Delegate Function Signature045(ByVal arg0 As Integer) As System.IntPtr
        ''' <summary>
        ''' Three Integers and eight Doubles: 12 + 64 = 76 bytes.
        ''' </summary>
        Friend Delegate Function Signature046(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double, ByVal arg9 As Double, ByVal arg10 As Double) As Integer
        ''' <summary>
        ''' 8 + 24 = 32 bytes.
        ''' </summary>
        Friend Delegate Function Signature047(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature048(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Byte()) As Integer
        ''' <summary>
        ''' 4 + 4 + 8 = 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature049(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Double) As Integer
        ''' <summary>
        ''' Three Integers, 12 bytes. Signature065, 070, 078 and 079 take the same three Integers
        ''' and return IntPtr, String, IntPtr and Double.
        ''' </summary>
        Friend Delegate Function Signature050(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer) As Integer
        ''' <summary>
        ''' Four Integers, 16 bytes. Signature064, 066 and 123 share these parameters and return
        ''' IntPtr, IntPtr and Double.
        ''' </summary>
        Friend Delegate Function Signature051(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer) As Integer
        ''' <summary>
        ''' 12 bytes. Signature069 and Signature130 share these parameters and return IntPtr and
        ''' String.
        ''' </summary>
        Friend Delegate Function Signature052(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String) As Integer
        ''' <summary>
        ''' No parameters, so under stdcall the callee removes 0 bytes.
        ''' </summary>
        Friend Delegate Function Signature053() As Integer
        ''' <summary>
        ''' 8 bytes; identical in shape to Signature122.
        ''' </summary>
        Friend Delegate Function Signature054(ByVal arg0 As Integer, ByVal arg1 As Integer) As System.IntPtr
        ''' <summary>
        ''' Four Integers and four Doubles: 16 + 32 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature055(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double) As Integer
        ''' <summary>
        ''' Four Integers and five Doubles: 16 + 40 = 56 bytes.
        ''' </summary>
        Friend Delegate Function Signature056(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 8 = 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature057(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String, ByVal arg3 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 8 + 4 + 8 + 8 = 36 bytes; Integers and Doubles alternate here.
        ''' </summary>
        Friend Delegate Function Signature058(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Double, ByVal arg3 As Integer, ByVal arg4 As Double, ByVal arg5 As Double) As Integer
        ''' <summary>
        ''' Seven Integers, 28 bytes.
        ''' </summary>
        Friend Delegate Function Signature059(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' Eight Doubles: 4 + 64 = 68 bytes.
        ''' </summary>
        Friend Delegate Function Signature060(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 8 = 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature061(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Double) As Integer
        ''' <summary>
        ''' 12 + 8 = 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature062(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Double) As Integer
        ''' <summary>
        ''' Five Integers and four Doubles: 20 + 32 = 52 bytes.
        ''' </summary>
        Friend Delegate Function Signature063(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double) As Integer
        ''' <summary>
        ''' 16 bytes; identical in shape to Signature066.
        ''' </summary>
        Friend Delegate Function Signature064(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer) As System.IntPtr
        ''' <summary>
        ''' 12 bytes; identical in shape to Signature078.
        ''' </summary>
        Friend Delegate Function Signature065(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer) As System.IntPtr
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature066(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer) As System.IntPtr
        ''' <summary>
        ''' Five Integers, 20 bytes. Signature015, 068 and 082 take the same five Integers and
        ''' return String, Double and IntPtr.
        ''' </summary>
        Friend Delegate Function Signature067(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 20 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature068(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer) As Double
        ''' <summary>
        ''' 12 bytes, with an IntPtr return.
        ''' </summary>
        Friend Delegate Function Signature069(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String) As System.IntPtr
        ''' <summary>
        ''' 12 bytes; the String return is freed with CoTaskMemFree after the copy.
        ''' </summary>
        Friend Delegate Function Signature070(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer) As String
        ''' <summary>
        ''' 12 + 8 + 4 = 24 bytes.
        ''' </summary>
        Friend Delegate Function Signature071(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Double, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 12 + 32 + 4 = 60 bytes.
        ''' </summary>
        Friend Delegate Function Signature072(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double, ByVal arg9 As Double, ByVal arg10 As Integer) As Integer
        ''' <summary>
        ''' 12 + 24 = 36 bytes.
        ''' </summary>
        Friend Delegate Function Signature073(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double) As Integer
        ''' <summary>
        ''' Six Integers and three Doubles: 24 + 24 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature074(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double) As Integer
        ''' <summary>
        ''' 12 + 32 = 44 bytes.
        ''' </summary>
        Friend Delegate Function Signature075(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double) As Integer
        ''' <summary>
        ''' Six Integers and four Doubles: 24 + 32 = 56 bytes.
        ''' </summary>
        Friend Delegate Function Signature076(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Double, ByVal arg7 As Double, ByVal arg8 As Double, ByVal arg9 As Double) As Integer
        ''' <summary>
        ''' Seven Integers and three Doubles: 28 + 24 = 52 bytes.
        ''' </summary>
        Friend Delegate Function Signature077(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Integer, ByVal arg7 As Double, ByVal arg8 As Double, ByVal arg9 As Double) As Integer
        ''' <summary>
        ''' 12 bytes.
        ''' </summary>
        Friend Delegate Function Signature078(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer) As System.IntPtr
        ''' <summary>
        ''' 12 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature079(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer) As Double
        ''' <summary>
        ''' Five Integers and an array, 24 bytes.
        ''' </summary>
        Friend Delegate Function Signature080(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Byte()) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature081(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String, ByVal arg3 As Byte()) As Integer
        ''' <summary>
        ''' 20 bytes, with an IntPtr return.
        ''' </summary>
        Friend Delegate Function Signature082(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer) As System.IntPtr
        ''' <summary>
        ''' 12 + 16 = 28 bytes.
        ''' </summary>
        Friend Delegate Function Signature083(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Double, ByVal arg4 As Double) As Integer
        ''' <summary>
        ''' 16 bytes; the two arrays are pinned separately.
        ''' </summary>
        Friend Delegate Function Signature084(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Byte(), ByVal arg3 As String) As Integer
        ''' <summary>
        ''' Seven Integers and four Doubles: 28 + 32 = 60 bytes.
        ''' </summary>
        Friend Delegate Function Signature085(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Integer, ByVal arg7 As Double, ByVal arg8 As Double, ByVal arg9 As Double, ByVal arg10 As Double) As Integer
        ''' <summary>
        ''' 28 + 8 = 36 bytes.
        ''' </summary>
        Friend Delegate Function Signature086(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Integer, ByVal arg7 As Double) As Integer
        ''' <summary>
        ''' 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature087(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As String) As Integer
        ''' <summary>
        ''' 16 + 8 = 24 bytes.
        ''' </summary>
        Friend Delegate Function Signature088(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Double) As Integer
        ''' <summary>
        ''' 24 + 8 = 32 bytes.
        ''' </summary>
        Friend Delegate Function Signature089(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 24 = 32 bytes.
        ''' </summary>
        Friend Delegate Function Signature090(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature091(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer, ByVal arg3 As Integer) As Integer
        ''' <summary>
        ''' 4 + 40 + 8 = 52 bytes.
        ''' </summary>
        Friend Delegate Function Signature092(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Integer, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 + 8 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature093(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As String, ByVal arg6 As Integer, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 = 40 bytes.
        ''' </summary>
        Friend Delegate Function Signature094(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Integer) As Integer
        ''' <summary>
        ''' 4 + 24 + 4 + 12 = 44 bytes.
        ''' </summary>
        Friend Delegate Function Signature095(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As String, ByVal arg5 As Integer, ByVal arg6 As Integer, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 24 + 4 = 32 bytes.
        ''' </summary>
        Friend Delegate Function Signature096(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 48 + 8 = 60 bytes.
        ''' </summary>
        Friend Delegate Function Signature097(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double, ByVal arg7 As Integer, ByVal arg8 As Integer) As Integer
        ''' <summary>
        ''' 4 + 24 + 4 = 32 bytes.
        ''' </summary>
        Friend Delegate Function Signature098(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As String) As Integer
        ''' <summary>
        ''' Ten pointer-sized or Integer arguments, 40 bytes. Four arrays are each pinned separately
        ''' and five ANSI strings are each copied separately.
        ''' </summary>
        Friend Delegate Function Signature099(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As String, ByVal arg3 As Byte(), ByVal arg4 As Byte(), ByVal arg5 As Byte(), ByVal arg6 As String, ByVal arg7 As String, ByVal arg8 As String, ByVal arg9 As String) As Integer
        ''' <summary>
        ''' 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature100(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Byte(), ByVal arg3 As Integer, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 20 bytes. This matches Signature100 except that arg2 is a raw IntPtr instead of a
        ''' Byte(), so the caller supplies that memory and keeps it valid through the call.
        ''' </summary>
        Friend Delegate Function Signature101(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As System.IntPtr, ByVal arg3 As Integer, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 = 40 bytes; the String return is freed with CoTaskMemFree after the copy.
        ''' </summary>
        Friend Delegate Function Signature102(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As String) As String
        ''' <summary>
        ''' Four Doubles: 4 + 32 = 36 bytes.
        ''' </summary>
        Friend Delegate Function Signature103(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double) As Integer
        ''' <summary>
        ''' 4 + 16 + 8 = 28 bytes.
        ''' </summary>
        Friend Delegate Function Signature104(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As String, ByVal arg4 As String) As Integer
        ''' <summary>
        ''' Five Doubles: 4 + 40 = 44 bytes.
        ''' </summary>
        Friend Delegate Function Signature105(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 40 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature106(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Double) As Integer
        ''' <summary>
        ''' 4 + 40 + 4 + 4 = 52 bytes.
        ''' </summary>
        Friend Delegate Function Signature107(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As String, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 40 + 4 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature108(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Double, ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 24 + 8 = 40 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature109(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Integer, ByVal arg6 As Integer) As Double
        ''' <summary>
        ''' 4 + 16 + 4 = 24 bytes.
        ''' </summary>
        Friend Delegate Function Signature110(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As String) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature111(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Byte(), ByVal arg3 As String) As Integer
        ''' <summary>
        ''' 20 bytes.
        ''' </summary>
        Friend Delegate Function Signature112(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As String, ByVal arg3 As Integer, ByVal arg4 As Integer) As Integer
        ''' <summary>
        ''' Nine Integers, 36 bytes.
        ''' </summary>
        Friend Delegate Function Signature113(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer, ByVal arg4 As Integer, ByVal arg5 As Integer, ByVal arg6 As Integer, ByVal arg7 As Integer, ByVal arg8 As Integer) As Integer
        ''' <summary>
        ''' 28 bytes.
        ''' </summary>
        Friend Delegate Function Signature114(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As Byte(), ByVal arg3 As String, ByVal arg4 As String, ByVal arg5 As Integer, ByVal arg6 As Integer) As Integer
        ''' <summary>
        ''' 16 bytes, with a String return under the CoTaskMemFree rule.
        ''' </summary>
        Friend Delegate Function Signature115(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As String, ByVal arg3 As Integer) As String
        ''' <summary>
        ''' 20 bytes. This is Signature115's parameter list plus one Integer, with an IntPtr return
        ''' instead of a String.
        ''' </summary>
        Friend Delegate Function Signature116(ByVal arg0 As Integer, ByVal arg1 As Byte(), ByVal arg2 As String, ByVal arg3 As Integer, ByVal arg4 As Integer) As System.IntPtr
        ''' <summary>
        ''' 12 bytes, the same shape as Signature044.
        ''' </summary>
        Friend Delegate Function Signature117(ByVal arg0 As Integer, ByVal arg1 As String, ByVal arg2 As Integer) As System.IntPtr
        ''' <summary>
        ''' 4 + 32 + 12 = 48 bytes.
        ''' </summary>
        Friend Delegate Function Signature118(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As Double, ByVal arg3 As Double, ByVal arg4 As Double, ByVal arg5 As Integer, ByVal arg6 As Integer, ByVal arg7 As Integer) As Integer
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature119(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String, ByVal arg3 As String) As Integer
        ''' <summary>
        ''' 4 bytes, with a String return freed with CoTaskMemFree after the copy.
        ''' </summary>
        Friend Delegate Function Signature120(ByVal arg0 As Integer) As String
        ''' <summary>
        ''' 8 bytes, with a String return.
        ''' </summary>
        Friend Delegate Function Signature121(ByVal arg0 As Integer, ByVal arg1 As Integer) As String
        ''' <summary>
        ''' 8 bytes, the same shape as Signature054.
        ''' </summary>
        Friend Delegate Function Signature122(ByVal arg0 As Integer, ByVal arg1 As Integer) As System.IntPtr
        ''' <summary>
        ''' 16 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature123(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As Integer, ByVal arg3 As Integer) As Double
        ''' <summary>
        ''' 4 + 8 + 4 + 4 = 20 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature124(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As String, ByVal arg3 As Integer) As Double
        ''' <summary>
        ''' 8 bytes, with an IntPtr return.
        ''' </summary>
        Friend Delegate Function Signature125(ByVal arg0 As Integer, ByVal arg1 As String) As System.IntPtr
        ''' <summary>
        ''' 8 bytes; an array in and a String out.
        ''' </summary>
        Friend Delegate Function Signature126(ByVal arg0 As Integer, ByVal arg1 As Byte()) As String
        ''' <summary>
        ''' 4 bytes, the same shape as Signature045.
        ''' </summary>
        Friend Delegate Function Signature127(ByVal arg0 As Integer) As System.IntPtr
        ''' <summary>
        ''' 8 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature128(ByVal arg0 As Integer, ByVal arg1 As Integer) As Double
        ''' <summary>
        ''' 8 bytes, with an IntPtr return.
        ''' </summary>
        Friend Delegate Function Signature129(ByVal arg0 As Integer, ByVal arg1 As Byte()) As System.IntPtr
        ''' <summary>
        ''' 12 bytes, with a String return.
        ''' </summary>
        Friend Delegate Function Signature130(ByVal arg0 As Integer, ByVal arg1 As Integer, ByVal arg2 As String) As String
        ''' <summary>
        ''' 4 + 8 + 4 = 16 bytes. These are the same parameters as Signature132, with a Double
        ''' return instead of an Integer.
        ''' </summary>
        Friend Delegate Function Signature131(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As String) As Double
        ''' <summary>
        ''' 16 bytes.
        ''' </summary>
        Friend Delegate Function Signature132(ByVal arg0 As Integer, ByVal arg1 As Double, ByVal arg2 As String) As Integer
        ''' <summary>
        ''' 8 bytes, with a String return.
        ''' </summary>
        Friend Delegate Function Signature133(ByVal arg0 As Integer, ByVal arg1 As String) As String
        ''' <summary>
        ''' 8 bytes; the IntPtr is passed as a raw address.
        ''' </summary>
        Friend Delegate Function Signature134(ByVal arg0 As Integer, ByVal arg1 As System.IntPtr) As Integer
        ''' <summary>
        ''' 4 bytes, with a Double return.
        ''' </summary>
        Friend Delegate Function Signature135(ByVal arg0 As Integer) As Double
        ''' <summary>
        ''' 8 bytes. arg1 goes as UTF-16 through LPWStr, but the returned String has no MarshalAs
        ''' and is read as ANSI, so text that survives the call inward can still lose characters on
        ''' the way back.
        ''' </summary>
        Friend Delegate Function Signature136(ByVal arg0 As Integer, <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)> ByVal arg1 As String) As String
    End Class

    ''' <summary>
    ''' Holds one NativeLibrary and the id that Function064 returned for it. Windows maps a given
    ''' DLL file once per process, so several sessions over the same path share one loaded module.
    ''' Any separation between those sessions has to come from the id, not from separate copies of
    ''' the DLL.
    ''' </summary>
    Friend NotInheritable Class LibrarySession
        ''' <summary>
        ''' After New this is either a NativeLibrary whose load succeeded or Nothing. If
        ''' NativeLibrary.New throws, the assignment never happens and this constructor throws too,
        ''' so no session holding a half-bound library is handed out.
        ''' </summary>
        Private library As NativeLibrary = Nothing
        ''' <summary>
        ''' Written only in New, from Function064's result, and passed to SelectInstance in the same
        ''' step. 0 is both the starting value and a value Function064 could return, so this field
        ''' alone cannot tell a failed load from a session that received 0.
        ''' </summary>
        Private instanceId As Integer = 0
        ''' <summary>
        ''' Each LibrarySession builds its own NativeLibrary, and so makes its own LoadLibraryW
        ''' call. Two sessions on one path raise the module's reference count twice, and each object
        ''' needs its own release for the count to fall back.
        ''' </summary>
        Public Sub New(ByVal libraryPath As String)
            ' Throws when any listed export is missing, but returns normally when the file itself
            ' cannot be loaded. The test on the next line handles only that second case.
            library = New NativeLibrary(libraryPath)
            ' The early Return in NativeLibrary.New leaves all delegate fields Nothing, so a
            ' Nothing here is how a failed LoadLibraryW shows up; New itself did not throw. Any
            ' field would serve for the test, and Function064 is the one this constructor needs
            ' next.
            If library.Function064 IsNot Nothing Then
                ' Function064 is the only field typed Signature053, the one signature without
                ' arguments, which is why it can be called before any id exists. Its Integer
                ' result becomes this session's id and is passed on exactly as returned, zero and
                ' negative values included.
                instanceId = library.Function064.Invoke()
                ' The id reaches SelectInstance before New returns, so no other code can use this
                ' session before that call has run.
                library.SelectInstance(instanceId)
            Else
                ' Dropping the reference does not unload anything at this moment. The
                ' NativeLibrary object is only cleaned up when the garbage collector finalizes it.
                ' instanceId stays 0 in this branch, so library being Nothing, not the id, is what
                ' marks a failed load.
                library = Nothing
            End If
        End Sub
    End Class

End Class
