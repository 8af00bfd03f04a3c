Imports System.Runtime.InteropServices

''' <summary>
''' Container for the native bindings only. It is Friend, so code outside this assembly cannot reach
''' the loaded library through it.
''' </summary>
Friend NotInheritable Class NativeApi

    Partial Public NotInheritable Class ExternalFunctions
        ''' <summary>
        ''' IntPtr.Zero after construction means LoadLibrary failed, and no Export field was bound.
        ''' Any other value is the module reference taken by this instance, and it is what
        ''' FreeLibrary must be given to release it. Every Export delegate points into this module,
        ''' so none of them may be called once the handle has been freed.
        ''' </summary>
        Public LibraryHandle As IntPtr = IntPtr.Zero
        Private handleList As New List(Of Integer)()
        ''' <summary>
        ''' There are 727 export fields, Export001 to Export727, and each is bound by exactly one
        ''' constructor line in the same numeric order. A field's declared delegate type must be the
        ''' same type named in GetType on its binding line. DirectCast only accepts the exact
        ''' delegate type, even where two delegate types have identical parameter lists.
        ''' </summary>
        Public Export001 As CallID3
        ''' <summary>
        ''' Until the constructor reaches this field's binding line the field is Nothing, and it
        ''' stays Nothing on an instance whose LoadLibrary failed. Calling Invoke on it then raises
        ''' NullReferenceException in managed code, and native code is never entered. Callers have
        ''' to check LibraryHandle, or hold a LibrarySession whose functions field is set, before
        ''' touching any Export field.
        ''' </summary>
        Public Export002 As CallI2
        Public Export003 As CallID6
        ''' <summary>
        ''' This is the first field in declaration order whose delegate carries strings. Each call
        ''' to Invoke builds a fresh UTF-16 copy of both String arguments. The export therefore sees
        ''' new pointers on every call and cannot compare them with addresses from an earlier call.
        ''' </summary>
        Public Export004 As CallIS2
        ''' <summary>
        ''' CallISI places its one string between two Integers. Swapping the string with either
        ''' Integer at a call site does not compile. A binding to an export whose string comes last
        ''' would still compile, though, because only the delegate type is checked.
        ''' </summary>
        Public Export005 As CallISI
        Public Export006 As CallI2S
        Public Export007 As CallI2
        Public Export008 As CallIS2
        Public Export009 As CallISI
        Public Export010 As CallISI3
        ''' <summary>
        ''' The Integer-IntPtr-Integer shape is declared by CallIPI, and this is the field bound
        ''' through it. The IntPtr goes out exactly as the caller holds it, so the caller must own a
        ''' block that stays valid and does not move until Invoke returns. A pinned GCHandle or
        ''' memory from Marshal.AllocHGlobal both satisfy this.
        ''' </summary>
        Public Export011 As CallIPI
        Public Export012 As CallIS
        Public Export013 As CallID2
        Public Export014 As CallID4I2
        ''' <summary>
        ''' This field's CallID4ISI puts an Integer and then a string after the four Doubles.
        ''' Transposing arg5 and arg6 at a call site fails to compile, since one is Integer and the
        ''' other String. That keeps a misordered call from reaching the export.
        ''' </summary>
        Public Export015 As CallID4ISI
        ''' <summary>
        ''' The export behind this field is the one bound through CallID4SIDI2. Its 60-byte argument
        ''' block is the second largest among delegates that end in Integers.
        ''' </summary>
        Public Export016 As CallID4SIDI2
        Public Export017 As CallID4SI
        Public Export018 As CallID4SI
        Public Export019 As CallID4IDI
        Public Export020 As CallID4SI
        ''' <summary>
        ''' CallID2ID4S2D3I, the widest signature here, is used by this field. It alternates
        ''' Doubles, an Integer, Doubles again, two strings and more Doubles, so a call site has to
        ''' line up fourteen positional arguments. A named-argument call using arg0 to arg13 is one
        ''' way to keep them straight.
        ''' </summary>
        Public Export021 As CallID2ID4S2D3I
        Public Export022 As CallISI
        Public Export023 As CallI4S
        Public Export024 As CallID4SI
        ''' <summary>
        ''' The one field of type CallISD4I. A string comes before four Doubles and a trailing
        ''' Integer, 44 bytes in all in a 32-bit process.
        ''' </summary>
        Public Export025 As CallISD4I
        Public Export026 As CallI2
        ''' <summary>
        ''' Typed CallISIS, this field interleaves two strings with an Integer. The two strings are
        ''' marshaled independently, so either one may be Nothing while the other holds text.
        ''' </summary>
        Public Export027 As CallISIS
        Public Export028 As CallI2D4
        ''' <summary>
        ''' Through CallIP2I this field receives two raw addresses. The two may point into the same
        ''' block or into different ones. Nothing on the managed side checks overlap or size, so the
        ''' caller must know how much the export reads or writes at each.
        ''' </summary>
        Public Export029 As CallIP2I
        Public Export030 As CallIS2
        Public Export031 As CallISI
        Public Export032 As CallIS
        Public Export033 As CallIS2I
        Public Export034 As CallIS
        Public Export035 As CallID4SI
        Public Export036 As CallIS2
        ''' <summary>
        ''' CallI is the smallest shape that carries the leading Integer: one argument of 4 bytes
        ''' and an Integer result. Many exports in this table share it, so the delegate type alone
        ''' never tells two such exports apart. Only the binding key does.
        ''' </summary>
        Public Export037 As CallI
        Public Export038 As CallI
        Public Export039 As CallID
        Public Export040 As CallI3
        Public Export041 As CallI3
        Public Export042 As CallIS
        Public Export043 As CallIS
        Public Export044 As CallI2
        Public Export045 As CallI
        Public Export046 As CallI2
        Public Export047 As CallI3
        Public Export048 As CallI2
        Public Export049 As CallIS2I2
        Public Export050 As CallI
        Public Export051 As CallI
        Public Export052 As CallIS
        Public Export053 As CallI2
        Public Export054 As CallI
        Public Export055 As CallI
        Public Export056 As CallI2
        Public Export057 As CallI4
        Public Export058 As CallI2
        Public Export059 As CallI
        Public Export060 As CallI
        Public Export061 As CallI3
        Public Export062 As CallI
        Public Export063 As CallI2
        Public Export064 As CallI2
        Public Export065 As CallI
        Public Export066 As CallI
        Public Export067 As CallI
        Public Export068 As CallI2S
        ''' <summary>
        ''' This is the first field whose export returns IntPtr rather than Integer. The returned
        ''' address is handed back untouched. Reading it requires Marshal methods such as ReadInt32
        ''' or PtrToStringUni, and knowing how long it stays valid depends on the export.
        ''' </summary>
        Public Export069 As PtrCallI2
        ''' <summary>
        ''' Export070 is the only export bound through CallNoArgs, so it takes no session value.
        ''' LibrarySession calls it before anything else and hands its result to bii.
        ''' </summary>
        Public Export070 As CallNoArgs
        ''' <summary>
        ''' Bound on the line right after Export070. If this binding throws, the constructor exits
        ''' before returning, so LibrarySession never gets to invoke Export070 even though that
        ''' field is already set.
        ''' </summary>
        Public Export071 As CallI
        Public Export072 As CallI3
        Public Export073 As CallI2
        Public Export074 As CallI3
        Public Export075 As CallI4
        Public Export076 As CallI2
        Public Export077 As CallI4D4
        ''' <summary>
        ''' The only field typed CallI4D5. Four Integers and five Doubles make 16 + 40 = 56 bytes of
        ''' arguments in a 32-bit process.
        ''' </summary>
        Public Export078 As CallI4D5
        Public Export079 As CallI2S
        ''' <summary>
        ''' PtrCallI4 is bound to this field alone. Export086, Export291 and Export479 have the same
        ''' parameter list but are typed PtrCallI4Variant2, so none of them can be assigned here or
        ''' passed where this type is expected.
        ''' </summary>
        Public Export080 As PtrCallI4
        Public Export081 As CallI3
        Public Export082 As CallI3
        Public Export083 As CallI2
        Public Export084 As PtrCallI3
        ''' <summary>
        ''' Export084 and Export085 share PtrCallI3. Each returns an IntPtr from three Integers, yet
        ''' the two fields are bound to different keys and therefore to different exports.
        ''' </summary>
        Public Export085 As PtrCallI3
        ''' <summary>
        ''' PtrCallI4Variant2 has the same parameter list and return as PtrCallI4 (Export080), but
        ''' it is a separate delegate type. The two fields cannot be assigned to each other, and
        ''' each binding must name its own type.
        ''' </summary>
        Public Export086 As PtrCallI4Variant2
        ''' <summary>
        ''' This is the first field whose export returns Double. DblCallI5 has the same parameter
        ''' list as CallI5, which Export088 uses, and only the return type decides which register
        ''' the result is read from.
        ''' </summary>
        Public Export087 As DblCallI5
        Public Export088 As CallI5
        Public Export089 As CallI3
        Public Export090 As PtrCallI2S
        Public Export091 As CallI2
        ''' <summary>
        ''' PtrCallI3Variant2 is declared on Export092 and Export094. It is not interchangeable with
        ''' PtrCallI3 on Export084 and Export085 despite the identical shape.
        ''' </summary>
        Public Export092 As PtrCallI3Variant2
        Public Export093 As DblCallI5
        Public Export094 As PtrCallI3Variant2
        Public Export095 As CallI2
        Public Export096 As DblCallI3
        Public Export097 As CallI3
        Public Export098 As DblCallI3
        Public Export099 As CallI4
        Public Export100 As CallI3
        Public Export101 As CallI5
        Public Export102 As CallI2
        Public Export103 As CallI3
        Public Export104 As CallIS2
        Public Export105 As CallIS2
        Public Export106 As CallI3
        Public Export107 As CallI2
        ''' <summary>
        ''' CallI4P ends in a raw pointer after four Integers. In a 32-bit process that is 16 + 4 =
        ''' 20 bytes. The pointer is the last argument, so a mistake in the Integers ahead of it
        ''' shifts what the export takes to be the address.
        ''' </summary>
        Public Export108 As CallI4P
        Public Export109 As CallI5S
        ''' <summary>
        ''' PtrCallI5 returns an IntPtr after five Integers. Export366 has the same shape but is
        ''' typed PtrCallI5Variant2, so the two fields cannot be swapped.
        ''' </summary>
        Public Export110 As PtrCallI5
        Public Export111 As CallI5
        Public Export112 As CallI2S
        Public Export113 As CallI4S
        Public Export114 As CallI2S2
        Public Export115 As CallI4D4
        Public Export116 As CallI3D2
        Public Export117 As CallID4
        Public Export118 As CallI3
        Public Export119 As CallID
        Public Export120 As CallI
        Public Export121 As CallIS3
        Public Export122 As CallI2
        Public Export123 As CallI2
        Public Export124 As CallI
        Public Export125 As CallI2
        Public Export126 As CallI2
        Public Export127 As CallI2
        Public Export128 As CallI3
        Public Export129 As CallIS2
        Public Export130 As CallI
        Public Export131 As CallID5I2
        Public Export132 As CallID4SI2
        Public Export133 As CallID4I
        Public Export134 As CallI2D4
        Public Export135 As CallID3I
        Public Export136 As CallID3SI3
        Public Export137 As CallID4I
        ''' <summary>
        ''' CallID6I2 appears on this field only. Six Doubles come before two Integers, 4 + 48 + 8 =
        ''' 60 bytes in a 32-bit process.
        ''' </summary>
        Public Export138 As CallID6I2
        Public Export139 As CallID3S
        ''' <summary>
        ''' PtrCallID4S is used by this field alone, and it is the one pointer-returning delegate
        ''' that takes Doubles before a string. The IntPtr result needs the same handling as the
        ''' other Ptr exports.
        ''' </summary>
        Public Export140 As PtrCallID4S
        Public Export141 As CallID4
        Public Export142 As CallID6
        Public Export143 As CallID4
        Public Export144 As CallID2S2
        Public Export145 As CallID2SI
        Public Export146 As CallI2
        Public Export147 As CallI2
        Public Export148 As CallI2
        Public Export149 As CallID5I
        Public Export150 As CallI2D5
        Public Export151 As CallID5
        Public Export152 As CallID3S2
        Public Export153 As CallID3S
        Public Export154 As CallID5SI
        Public Export155 As CallID5I
        Public Export156 As CallID3
        Public Export157 As CallID3S
        ''' <summary>
        ''' DblCallI2D3I2 is the Double-returning delegate with the most parameters. Two Integers,
        ''' three Doubles and two Integers give 8 + 24 + 8 = 40 bytes in a 32-bit process.
        ''' </summary>
        Public Export158 As DblCallI2D3I2
        Public Export159 As CallID2S
        Public Export160 As CallID4SI
        Public Export161 As CallID4SI
        Public Export162 As CallID3S
        Public Export163 As CallI
        Public Export164 As CallIS3
        Public Export165 As CallI
        Public Export166 As CallI
        ''' <summary>
        ''' One of two fields typed CallI9; Export543 is the other. Nine Integer arguments are easy
        ''' to misorder because every position has the same type, so the compiler cannot catch a
        ''' swap.
        ''' </summary>
        Public Export167 As CallI9
        Public Export168 As CallIS2I2
        Public Export169 As CallIS4I2
        Public Export170 As CallIS
        Public Export171 As CallI
        Public Export172 As CallI
        Public Export173 As CallI
        Public Export174 As CallI
        Public Export175 As PtrCallIS2I
        Public Export176 As PtrCallIS2I2
        ''' <summary>
        ''' CallIS4 carries four strings after the leading Integer. Each string gets its own
        ''' temporary copy, so a single call allocates four native buffers and releases them on
        ''' return.
        ''' </summary>
        Public Export177 As CallIS4
        Public Export178 As CallIS
        Public Export179 As CallI3
        Public Export180 As CallIS
        Public Export181 As PtrCallISI
        Public Export182 As CallI
        Public Export183 As CallIS
        Public Export184 As CallI
        Public Export185 As CallID4I3
        Public Export186 As CallID5SI
        Public Export187 As CallID4SI
        Public Export188 As CallI2
        Public Export189 As CallI
        ''' <summary>
        ''' PtrCallI is the pointer-returning shape with a single Integer argument. Export218,
        ''' Export344, Export491 and Export495 take the same argument and return the same type, but
        ''' they are declared PtrCallIVariant2.
        ''' </summary>
        Public Export190 As PtrCallI
        Public Export191 As CallI
        Public Export192 As PtrCallI
        Public Export193 As PtrCallI
        Public Export194 As CallI
        Public Export195 As CallI
        Public Export196 As CallI
        Public Export197 As CallI2
        Public Export198 As CallI2S2
        Public Export199 As CallI2S2
        Public Export200 As CallI2
        ''' <summary>
        ''' PtrCallI2Variant2 and PtrCallI2 (Export069) both take two Integers and return IntPtr.
        ''' Fields of the two types cannot be assigned to each other.
        ''' </summary>
        Public Export201 As PtrCallI2Variant2
        Public Export202 As PtrCallI2Variant2
        Public Export203 As PtrCallI3
        Public Export204 As CallI2
        Public Export205 As DblCallI3
        Public Export206 As CallI2
        Public Export207 As CallI3
        Public Export208 As CallI2
        Public Export209 As DblCallI4
        Public Export210 As PtrCallI3
        ''' <summary>
        ''' DblCallIDSI is the only Double-returning delegate that also takes a string and a
        ''' trailing Integer. It is bound to this field.
        ''' </summary>
        Public Export211 As DblCallIDSI
        Public Export212 As PtrCallI
        Public Export213 As CallI2
        Public Export214 As CallI2
        Public Export215 As PtrCallI2Variant2
        ''' <summary>
        ''' This field is the sole user of PtrCallI3Variant3, a third distinct type with the
        ''' PtrCallI3 shape.
        ''' </summary>
        Public Export216 As PtrCallI3Variant3
        Public Export217 As PtrCallIS
        ''' <summary>
        ''' PtrCallIVariant2 first appears here. It has PtrCallI's shape as a separate type.
        ''' </summary>
        Public Export218 As PtrCallIVariant2
        Public Export219 As PtrCallIS
        Public Export220 As PtrCallI2Variant2
        Public Export221 As PtrCallI
        Public Export222 As PtrCallI2Variant2
        Public Export223 As CallI2
        Public Export224 As CallI2
        Public Export225 As DblCallI3
        Public Export226 As PtrCallIS
        Public Export227 As PtrCallI
        Public Export228 As CallI
        Public Export229 As CallI2
        Public Export230 As PtrCallI3
        Public Export231 As PtrCallI
        Public Export232 As PtrCallI
        Public Export233 As CallI2S
        Public Export234 As PtrCallI2
        Public Export235 As CallI2
        Public Export236 As CallI3
        Public Export237 As PtrCallI3
        Public Export238 As PtrCallI
        ''' <summary>
        ''' PtrCallIS2 returns IntPtr for an Integer and two strings, 12 bytes of arguments in a
        ''' 32-bit process. Both string copies are freed when Invoke returns. If the returned
        ''' address refers to either input, it is no longer valid afterwards.
        ''' </summary>
        Public Export239 As PtrCallIS2
        Public Export240 As CallI2
        Public Export241 As CallI
        Public Export242 As CallI
        Public Export243 As CallI2
        Public Export244 As CallI
        Public Export245 As CallI2S
        Public Export246 As CallI2
        Public Export247 As CallI2
        Public Export248 As DblCallI3
        Public Export249 As DblCallI3
        Public Export250 As DblCallI3
        Public Export251 As CallI2
        Public Export252 As DblCallI3
        Public Export253 As PtrCallI2Variant2
        Public Export254 As PtrCallI2Variant2
        Public Export255 As CallI2
        Public Export256 As DblCallI3
        Public Export257 As CallI2
        Public Export258 As PtrCallI2Variant2
        Public Export259 As PtrCallI2Variant2
        Public Export260 As CallI2
        Public Export261 As PtrCallI2Variant2
        Public Export262 As PtrCallI2S
        Public Export263 As CallI2
        Public Export264 As CallI2
        Public Export265 As CallI2
        Public Export266 As CallI2
        Public Export267 As CallI2
        Public Export268 As CallI2
        Public Export269 As CallI2
        Public Export270 As CallI2
        Public Export271 As CallI2
        Public Export272 As PtrCallI3
        Public Export273 As CallI3
        Public Export274 As CallI2
        Public Export275 As CallI3
        ''' <summary>
        ''' DblCallI2 returns Double for two Integers. It is also the type of Export372.
        ''' </summary>
        Public Export276 As DblCallI2
        Public Export277 As PtrCallI2Variant2
        Public Export278 As CallI2
        Public Export279 As PtrCallI2Variant2
        Public Export280 As PtrCallIS
        Public Export281 As CallI2
        Public Export282 As PtrCallI2S
        Public Export283 As CallI
        Public Export284 As PtrCallI2Variant2
        Public Export285 As PtrCallIS
        ''' <summary>
        ''' Export286 and the next field, Export287, take an identical Integer, Double, String list.
        ''' Export286's type returns Double and Export287's returns Integer, so swapping their
        ''' delegate types would read each result from the wrong register.
        ''' </summary>
        Public Export286 As DblCallIDS
        ''' <summary>
        ''' CallIDS is the Integer-returning twin of DblCallIDS on the field above. Export386 is
        ''' declared with it too.
        ''' </summary>
        Public Export287 As CallIDS
        Public Export288 As DblCallIDS
        Public Export289 As CallI2
        Public Export290 As CallI2
        Public Export291 As PtrCallI4Variant2
        Public Export292 As DblCallI4
        Public Export293 As CallI4
        Public Export294 As CallI
        Public Export295 As CallIS
        ''' <summary>
        ''' CallIP passes one raw address after the Integer. In a 32-bit process that is 8 bytes of
        ''' arguments, and in a 64-bit process the address itself is 8 bytes wide.
        ''' </summary>
        Public Export296 As CallIP
        Public Export297 As CallI
        Public Export298 As PtrCallI2Variant2
        Public Export299 As PtrCallI3
        Public Export300 As PtrCallI3
        Public Export301 As CallIS
        Public Export302 As PtrCallI
        Public Export303 As CallI
        Public Export304 As CallI2
        Public Export305 As DblCallI3
        Public Export306 As CallI2
        Public Export307 As CallI2
        Public Export308 As CallI2
        Public Export309 As CallI2
        Public Export310 As DblCallI3
        Public Export311 As CallI2
        Public Export312 As DblCallI3
        Public Export313 As CallI3
        Public Export314 As CallIS
        Public Export315 As CallI2
        Public Export316 As CallI
        Public Export317 As PtrCallI2
        Public Export318 As CallI
        Public Export319 As PtrCallI
        Public Export320 As CallI
        Public Export321 As CallI2
        Public Export322 As CallI3
        Public Export323 As PtrCallI3
        Public Export324 As CallI3
        Public Export325 As CallI3
        Public Export326 As CallI3
        Public Export327 As CallI2
        Public Export328 As PtrCallI2Variant2
        Public Export329 As CallI2
        Public Export330 As CallI2
        Public Export331 As CallI
        Public Export332 As CallI2
        Public Export333 As DblCallI3
        Public Export334 As CallI2
        Public Export335 As CallI2
        Public Export336 As PtrCallI2Variant2
        Public Export337 As CallI2
        Public Export338 As PtrCallI2Variant2
        Public Export339 As CallI2
        Public Export340 As CallI2
        Public Export341 As PtrCallI2Variant2
        Public Export342 As DblCallI3
        Public Export343 As PtrCallI2Variant2
        Public Export344 As PtrCallIVariant2
        Public Export345 As CallI2
        Public Export346 As PtrCallIS
        Public Export347 As PtrCallI2Variant2
        Public Export348 As CallI
        Public Export349 As PtrCallI2Variant2
        Public Export350 As CallI
        Public Export351 As CallI
        Public Export352 As PtrCallI2Variant2
        Public Export353 As CallI
        Public Export354 As CallI2
        Public Export355 As CallI2
        Public Export356 As CallI2
        Public Export357 As PtrCallIS
        ''' <summary>
        ''' PtrCallISVariant2 is used by this field alone. PtrCallIS, on Export357 and Export359
        ''' beside it, has the same shape as a distinct type.
        ''' </summary>
        Public Export358 As PtrCallISVariant2
        Public Export359 As PtrCallIS
        Public Export360 As PtrCallI
        ''' <summary>
        ''' DblCallI returns Double for one Integer. The neighbouring Export370 has the same single
        ''' argument but returns IntPtr, so the two cannot share a delegate type.
        ''' </summary>
        Public Export361 As DblCallI
        Public Export362 As CallI2
        Public Export363 As PtrCallI3
        Public Export364 As DblCallI5
        Public Export365 As CallI5
        ''' <summary>
        ''' This field is the only one typed PtrCallI5Variant2, which has the PtrCallI5 shape used
        ''' by Export110.
        ''' </summary>
        Public Export366 As PtrCallI5Variant2
        Public Export367 As CallI2
        Public Export368 As CallI2
        Public Export369 As CallI2
        Public Export370 As PtrCallI
        Public Export371 As DblCallI
        Public Export372 As DblCallI2
        Public Export373 As DblCallI
        Public Export374 As DblCallI
        Public Export375 As DblCallI
        ''' <summary>
        ''' DblCallIS takes an Integer and a string and returns Double. No other field has this
        ''' type.
        ''' </summary>
        Public Export376 As DblCallIS
        Public Export377 As PtrCallI2Variant2
        Public Export378 As DblCallI3
        Public Export379 As CallI2
        Public Export380 As PtrCallI2Variant2
        Public Export381 As CallI2
        Public Export382 As CallI2
        ''' <summary>
        ''' PtrCallIDS2 serves this field and Export384. A Double between the Integer and two
        ''' strings gives 4 + 8 + 4 + 4 = 20 bytes in a 32-bit process.
        ''' </summary>
        Public Export383 As PtrCallIDS2
        Public Export384 As PtrCallIDS2
        Public Export385 As DblCallIDS
        Public Export386 As CallIDS
        Public Export387 As CallI
        Public Export388 As PtrCallI2Variant2
        Public Export389 As PtrCallIS
        Public Export390 As PtrCallIS
        Public Export391 As CallI
        Public Export392 As PtrCallI2Variant2
        Public Export393 As CallI
        Public Export394 As CallI2
        Public Export395 As CallI
        Public Export396 As CallI
        Public Export397 As CallI
        Public Export398 As CallI
        Public Export399 As CallI
        Public Export400 As CallI
        Public Export401 As CallI
        Public Export402 As CallI
        Public Export403 As CallI
        Public Export404 As CallISI2
        Public Export405 As CallI3
        Public Export406 As CallI4
        Public Export407 As CallI4
        Public Export408 As CallI2
        Public Export409 As CallI
        Public Export410 As PtrCallI
        Public Export411 As PtrCallI
        Public Export412 As PtrCallI
        Public Export413 As CallI
        ''' <summary>
        ''' Only this field is typed CallIDI, with a Double between two Integers. That is 4 + 8 + 4
        ''' = 16 bytes in a 32-bit process.
        ''' </summary>
        Public Export414 As CallIDI
        Public Export415 As CallIS2
        ''' <summary>
        ''' CallIPS is the only delegate that mixes a raw address with a marshaled string. The
        ''' string copy is made and freed for each call, while the memory behind the address is
        ''' entirely the caller's.
        ''' </summary>
        Public Export416 As CallIPS
        Public Export417 As CallI
        Public Export418 As CallI2
        Public Export419 As CallIS2
        Public Export420 As CallIS2
        Public Export421 As CallIS3
        Public Export422 As CallI6
        Public Export423 As CallI3
        Public Export424 As CallI3
        Public Export425 As CallI3
        Public Export426 As CallI2
        Public Export427 As CallID2
        Public Export428 As CallID
        Public Export429 As CallI2SI
        Public Export430 As CallI
        Public Export431 As PtrCallIS
        Public Export432 As CallI4D4
        Public Export433 As CallI
        Public Export434 As CallISI
        Public Export435 As CallISI
        Public Export436 As CallIS
        Public Export437 As CallI2SID
        Public Export438 As CallI
        Public Export439 As CallI3
        Public Export440 As CallI2
        Public Export441 As CallIS
        ''' <summary>
        ''' CallISD10I is bound only here. Callers must supply all ten Doubles in order, because VB
        ''' offers no optional parameters on a delegate Invoke.
        ''' </summary>
        Public Export442 As CallISD10I
        Public Export443 As CallI2S
        Public Export444 As CallIS
        Public Export445 As CallI
        Public Export446 As PtrCallI2Variant2
        Public Export447 As CallI
        Public Export448 As CallI2
        Public Export449 As CallIS
        Public Export450 As CallI2
        Public Export451 As CallI2
        Public Export452 As CallI
        Public Export453 As CallI
        Public Export454 As PtrCallI2Variant2
        Public Export455 As CallI
        Public Export456 As DblCallI
        Public Export457 As CallIS2
        Public Export458 As CallI
        Public Export459 As DblCallI
        Public Export460 As CallISI3
        ''' <summary>
        ''' Typed CallISI3S, this field places one string second and another last, with three
        ''' Integers between them.
        ''' </summary>
        Public Export461 As CallISI3S
        Public Export462 As CallI3S
        Public Export463 As CallIP
        Public Export464 As CallI
        Public Export465 As CallI2
        Public Export466 As CallIS
        Public Export467 As CallI2
        Public Export468 As CallI2
        Public Export469 As CallI2
        Public Export470 As CallIS
        Public Export471 As CallI2
        Public Export472 As CallI
        Public Export473 As CallIS
        Public Export474 As CallI
        Public Export475 As CallI2
        Public Export476 As CallI5S
        ''' <summary>
        ''' CallI3P is bound only to this field. Its pointer is the fourth argument, after three
        ''' Integers, 16 bytes in a 32-bit process.
        ''' </summary>
        Public Export477 As CallI3P
        Public Export478 As CallI4S
        Public Export479 As PtrCallI4Variant2
        Public Export480 As CallI
        Public Export481 As CallI3
        Public Export482 As CallIS2
        Public Export483 As CallI2
        Public Export484 As CallIS2I
        ''' <summary>
        ''' Export485 is bound through PtrCallIAI, whose String parameter has no MarshalAs. It
        ''' therefore goes to native code as an ANSI string, not the UTF-16 used by the other
        ''' string-taking exports.
        ''' </summary>
        Public Export485 As PtrCallIAI
        Public Export486 As CallI2
        Public Export487 As CallI2
        Public Export488 As CallIS
        Public Export489 As CallI4S
        Public Export490 As CallIS
        Public Export491 As PtrCallIVariant2
        Public Export492 As CallI
        Public Export493 As CallIS
        Public Export494 As CallIS
        Public Export495 As PtrCallIVariant2
        Public Export496 As CallI2
        Public Export497 As CallI2
        Public Export498 As CallI2
        Public Export499 As CallI2
        Public Export500 As CallI2
        Public Export501 As CallI2
        Public Export502 As CallI2
        Public Export503 As CallI
        Public Export504 As CallI
        Public Export505 As CallI
        Public Export506 As CallI
        Public Export507 As CallI2S
        Public Export508 As CallI2D3
        ''' <summary>
        ''' CallI2DID2 alternates Double, Integer, Double, Double after two Integers. Export552
        ''' shares the type.
        ''' </summary>
        Public Export509 As CallI2DID2
        Public Export510 As CallI2S
        ''' <summary>
        ''' CallI3D8 belongs to this field alone. Three Integers and eight Doubles make 12 + 64 = 76
        ''' bytes, the largest block in this table that holds no string.
        ''' </summary>
        Public Export511 As CallI3D8
        Public Export512 As CallI3S
        Public Export513 As CallI2
        Public Export514 As CallIS
        Public Export515 As CallI2
        Public Export516 As CallIS
        Public Export517 As CallI3
        Public Export518 As CallI3
        Public Export519 As CallI2S
        Public Export520 As CallIS
        Public Export521 As CallI3
        Public Export522 As CallI5
        Public Export523 As CallIS2
        Public Export524 As CallI3
        Public Export525 As CallI
        Public Export526 As CallI
        Public Export527 As CallI3
        Public Export528 As CallIP
        Public Export529 As CallI2
        Public Export530 As CallID4
        Public Export531 As CallIS2
        Public Export532 As CallISD
        Public Export533 As CallI4D4
        Public Export534 As CallI3D
        Public Export535 As CallIS
        Public Export536 As CallI3S
        Public Export537 As CallID3
        Public Export538 As CallID4
        Public Export539 As CallISD
        Public Export540 As CallIS
        Public Export541 As CallI2
        Public Export542 As CallI2
        Public Export543 As CallI9
        Public Export544 As CallI3
        Public Export545 As CallI3
        Public Export546 As CallI2D3
        Public Export547 As CallI2D4
        Public Export548 As CallI2SD
        Public Export549 As CallI2D3
        Public Export550 As CallI2D4
        Public Export551 As CallI2SD
        Public Export552 As CallI2DID2
        Public Export553 As CallI2D4
        Public Export554 As CallI3
        Public Export555 As CallI2S
        Public Export556 As CallI4
        Public Export557 As CallI2S
        Public Export558 As CallI3
        Public Export559 As CallI2D3
        Public Export560 As CallI2D4
        Public Export561 As CallI2SD
        Public Export562 As CallI3
        Public Export563 As CallI2S
        Public Export564 As CallI2S
        Public Export565 As CallI3
        Public Export566 As CallI3
        Public Export567 As CallI3
        Public Export568 As CallI4
        ''' <summary>
        ''' CallI7 takes seven Integers. Export581 and Export664 use it as well, and all seven
        ''' positions are interchangeable to the compiler.
        ''' </summary>
        Public Export569 As CallI7
        Public Export570 As CallI3
        Public Export571 As CallI3
        Public Export572 As CallI3
        Public Export573 As CallI3
        Public Export574 As CallI3
        Public Export575 As CallI3
        Public Export576 As CallI3
        Public Export577 As CallI3
        Public Export578 As CallI3
        Public Export579 As CallI2S2
        Public Export580 As CallI3
        Public Export581 As CallI7
        Public Export582 As CallI2D
        Public Export583 As CallI2S
        Public Export584 As CallIS2
        Public Export585 As CallI3
        Public Export586 As CallIS
        Public Export587 As CallI3
        Public Export588 As CallISI
        Public Export589 As CallISI
        Public Export590 As CallISI
        Public Export591 As CallISI
        Public Export592 As CallI2
        Public Export593 As CallID6
        ''' <summary>
        ''' CallID8 is used here only. Eight Doubles after the Integer give 4 + 64 = 68 bytes in a
        ''' 32-bit process.
        ''' </summary>
        Public Export594 As CallID8
        Public Export595 As CallI2
        Public Export596 As CallI2
        Public Export597 As CallI4
        Public Export598 As CallI2S
        Public Export599 As CallI2
        Public Export600 As CallI2
        Public Export601 As CallISI
        Public Export602 As CallI2
        Public Export603 As CallID3
        Public Export604 As CallID4
        Public Export605 As CallISD
        Public Export606 As CallID2
        Public Export607 As CallIS
        Public Export608 As CallI2
        Public Export609 As CallIS
        Public Export610 As CallID
        Public Export611 As CallI2D4
        Public Export612 As CallI3
        Public Export613 As CallI3D
        Public Export614 As CallI3
        Public Export615 As CallI3
        Public Export616 As CallI3D
        Public Export617 As CallI3
        Public Export618 As CallI3D
        Public Export619 As CallI5
        Public Export620 As CallI2
        Public Export621 As CallI2
        ''' <summary>
        ''' CallI2P ends in a raw address after two Integers. Only this field is typed with it.
        ''' </summary>
        Public Export622 As CallI2P
        Public Export623 As CallI3
        Public Export624 As CallI4D4
        Public Export625 As CallIS
        Public Export626 As CallIS
        Public Export627 As CallI4
        Public Export628 As CallI3
        Public Export629 As CallI3
        Public Export630 As CallI2
        Public Export631 As CallI2D3
        Public Export632 As CallI3D
        ''' <summary>
        ''' CallI5D4 is bound to this field alone. Five Integers and four Doubles give 20 + 32 = 52
        ''' bytes.
        ''' </summary>
        Public Export633 As CallI5D4
        Public Export634 As CallI3DI
        Public Export635 As CallI2S
        Public Export636 As CallI2S
        Public Export637 As CallI2S
        ''' <summary>
        ''' CallI2SI3D4I is used only by this field. Its string sits third, between Integers, and is
        ''' followed by three Integers, four Doubles and a final Integer.
        ''' </summary>
        Public Export638 As CallI2SI3D4I
        Public Export639 As CallI4
        Public Export640 As CallI2S
        Public Export641 As CallI2S
        Public Export642 As CallI4
        Public Export643 As CallI2
        Public Export644 As CallI4
        Public Export645 As CallIS
        Public Export646 As CallI2D4
        Public Export647 As CallIP
        Public Export648 As CallID2
        Public Export649 As CallI2
        Public Export650 As CallI2
        Public Export651 As CallIS
        Public Export652 As CallI
        Public Export653 As CallI4
        Public Export654 As CallI2
        Public Export655 As CallIP
        Public Export656 As CallI2
        Public Export657 As CallI2
        Public Export658 As CallI3
        Public Export659 As CallID
        Public Export660 As CallID
        Public Export661 As CallI3D3
        Public Export662 As CallI3D4
        Public Export663 As CallI3D
        Public Export664 As CallI7
        Public Export665 As CallI6D3
        Public Export666 As CallI6D4
        Public Export667 As CallI7D3
        Public Export668 As CallI7D4
        Public Export669 As CallI7D
        Public Export670 As CallI4S
        Public Export671 As CallI7D
        Public Export672 As CallI6D3
        Public Export673 As CallI6D4
        Public Export674 As CallI6D
        Public Export675 As CallI4D
        Public Export676 As CallI4D
        Public Export677 As CallI3D3
        Public Export678 As CallI3D4
        Public Export679 As CallIS
        Public Export680 As CallIS
        Public Export681 As CallI2
        Public Export682 As CallID
        Public Export683 As CallID3
        Public Export684 As CallID4
        Public Export685 As CallISD
        Public Export686 As CallID4
        Public Export687 As CallI3
        Public Export688 As CallID
        Public Export689 As CallI2
        Public Export690 As CallID3
        Public Export691 As CallID4
        Public Export692 As CallISD
        Public Export693 As CallI2
        Public Export694 As CallID
        Public Export695 As CallID
        Public Export696 As CallIS
        Public Export697 As CallID
        Public Export698 As CallID
        Public Export699 As CallI2
        Public Export700 As CallID3
        Public Export701 As CallID4
        Public Export702 As CallISD
        Public Export703 As CallISD
        Public Export704 As CallID2
        Public Export705 As CallID
        Public Export706 As CallID
        Public Export707 As CallID
        Public Export708 As CallI2
        Public Export709 As CallI3
        Public Export710 As CallISI
        Public Export711 As CallISD3
        Public Export712 As CallISI
        Public Export713 As CallISD
        Public Export714 As CallIS2
        Public Export715 As CallISI2
        ''' <summary>
        ''' CallIS9 is bound only here. Nine string arguments mean nine separate native copies per
        ''' call.
        ''' </summary>
        Public Export716 As CallIS9
        Public Export717 As CallI2
        Public Export718 As CallID2
        Public Export719 As CallIS2I2
        ''' <summary>
        ''' Export720 is bound through CallIAPI2. As with Export485, its String parameter is
        ''' marshaled as ANSI. Its IntPtr parameter is passed through as a raw address.
        ''' </summary>
        Public Export720 As CallIAPI2
        Public Export721 As CallI
        Public Export722 As CallI
        Public Export723 As CallIS
        Public Export724 As CallI
        Public Export725 As CallI2
        Public Export726 As CallI2
        ''' <summary>
        ''' The last field. It is also the last one the constructor assigns, so a non-Nothing value
        ''' here shows that every earlier binding line ran without throwing.
        ''' </summary>
        Public Export727 As CallI2

        ''' <summary>
        ''' LoadLibraryW is named explicitly and CharSet.Unicode is set, so the path reaches Windows
        ''' as UTF-16 and non-ANSI characters in it survive. SetLastError lets
        ''' Marshal.GetLastWin32Error report why a zero handle came back, for example when the file
        ''' is missing or its bitness does not match the process.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="LoadLibraryW", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function LoadLibrary(libraryPath As String) As IntPtr
        End Function

        ''' <summary>
        ''' Returns nonzero on success, so the Integer carries a Win32 BOOL. Each successful
        ''' LoadLibrary on a module adds one reference, and only the matching number of FreeLibrary
        ''' calls unloads it.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="FreeLibrary", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function FreeLibrary(hModule As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' Declared Ansi because kernel32 exports only an ANSI GetProcAddress, and export names are
        ''' byte strings. The lookup is an exact, case-sensitive match against the export table,
        ''' with no removal of name decoration. It returns IntPtr.Zero when the name is not found.
        ''' </summary>
        <DllImport("kernel32.dll", EntryPoint:="GetProcAddress", CharSet:=CharSet.Ansi, SetLastError:=True)>
        Public Shared Function GetProcAddress(hModule As IntPtr, procName As String) As IntPtr
        End Function

        ''' <summary>
        ''' Loads the library at libraryPath and binds every export by name. A missing export does
        ''' not leave a gap: it makes this constructor throw. The caller then receives no instance,
        ''' and any Export fields after the failing line stay Nothing.
        ''' </summary>
        Public Sub New(libraryPath As String)
            ' A relative path or bare file name is resolved through the Windows DLL search order,
            ' and so are the library's own dependencies. If the same module is already loaded in
            ' the process, the same handle comes back with its reference count raised. Two
            ' instances for one path therefore share the module and all of its global state.
            LibraryHandle = LoadLibrary(libraryPath)
            ' Binding is skipped as a whole on a failed load. Asking GetProcAddress for names on a
            ' zero handle would give no usable addresses.
            If LibraryHandle <> IntPtr.Zero Then
                ' Every binding has the same three steps. StringTable.fpr turns the integer key
                ' into the export name, GetProcAddress finds its address, and
                ' GetDelegateForFunctionPointer wraps that address in the named delegate type.
                ' Marshal.GetDelegateForFunctionPointer throws ArgumentNullException when handed
                ' IntPtr.Zero, so a name the library does not export stops construction on that
                ' line. The key, the delegate type and the field belong together: moving one
                ' without the others calls the wrong export, or the right export with the wrong
                ' signature.
                Export001 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961595)), GetType(CallID3)), CallID3)
                ' Bindings run in field order, so a throw on this line leaves Export001 bound and
                ' Export002 through Export727 still Nothing. The exception leaves the constructor,
                ' and the caller never receives the partly filled instance.
                Export002 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961502)), GetType(CallI2)), CallI2)
                ' GetType names CallID6 here, so the runtime builds a stub that pushes one Integer
                ' and six Doubles. A key that resolves to an export taking fewer arguments would
                ' still bind, because GetProcAddress checks only the name and never the signature.
                Export003 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961527)), GetType(CallID6)), CallID6)
                Export004 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961428)), GetType(CallIS2)), CallIS2)
                Export005 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961418)), GetType(CallISI)), CallISI)
                Export006 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961450)), GetType(CallI2S)), CallI2S)
                Export007 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960840)), GetType(CallI2)), CallI2)
                Export008 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960866)), GetType(CallIS2)), CallIS2)
                Export009 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960780)), GetType(CallISI)), CallISI)
                Export010 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960803)), GetType(CallISI3)), CallISI3)
                Export011 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960712)), GetType(CallIPI)), CallIPI)
                Export012 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960745)), GetType(CallIS)), CallIS)
                Export013 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960648)), GetType(CallID2)), CallID2)
                Export014 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960684)), GetType(CallID4I2)), CallID4I2)
                Export015 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961103)), GetType(CallID4ISI)), CallID4ISI)
                ' The 60-byte CallID4SIDI2 stub is created for whatever address this key returns.
                ' If the export takes less or more, the mismatch shows up only when the delegate
                ' is called, not here.
                Export016 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961131)), GetType(CallID4SIDI2)), CallID4SIDI2)
                Export017 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961039)), GetType(CallID4SI)), CallID4SI)
                Export018 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961065)), GetType(CallID4SI)), CallID4SI)
                Export019 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960970)), GetType(CallID4IDI)), CallID4IDI)
                Export020 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961006)), GetType(CallID4SI)), CallID4SI)
                ' Binding through CallID2ID4S2D3I succeeds for any address GetProcAddress finds.
                ' Whether the export really expects fourteen arguments cannot be checked at this
                ' point.
                Export021 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960897)), GetType(CallID2ID4S2D3I)), CallID2ID4S2D3I)
                Export022 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630960929)), GetType(CallISI)), CallISI)
                Export023 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945999)), GetType(CallI4S)), CallI4S)
                Export024 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946019)), GetType(CallID4SI)), CallID4SI)
                Export025 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945930)), GetType(CallISD4I)), CallISD4I)
                Export026 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945963)), GetType(CallI2)), CallI2)
                Export027 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945865)), GetType(CallISIS)), CallISIS)
                Export028 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945896)), GetType(CallI2D4)), CallI2D4)
                ' CallIP2I is named in GetType, so the stub passes both IntPtr arguments through
                ' unchanged.
                Export029 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945846)), GetType(CallIP2I)), CallIP2I)
                Export030 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945832)), GetType(CallIS2)), CallIS2)
                Export031 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946252)), GetType(CallISI)), CallISI)
                Export032 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946274)), GetType(CallIS)), CallIS)
                Export033 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946184)), GetType(CallIS2I)), CallIS2I)
                Export034 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946135)), GetType(CallIS)), CallIS)
                Export035 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946122)), GetType(CallID4SI)), CallID4SI)
                Export036 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946065)), GetType(CallIS2)), CallIS2)
                ' Binding the first CallI export. All CallI bindings produce stubs with the same
                ' 4-byte argument layout, so a key moved between two CallI lines still binds and
                ' runs without a signature mismatch, just against a different export.
                Export037 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946059)), GetType(CallI)), CallI)
                Export038 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946089)), GetType(CallI)), CallI)
                Export039 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945526)), GetType(CallID)), CallID)
                Export040 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945512)), GetType(CallI3)), CallI3)
                Export041 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945417)), GetType(CallI3)), CallI3)
                Export042 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945455)), GetType(CallIS)), CallIS)
                Export043 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945344)), GetType(CallIS)), CallIS)
                Export044 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945401)), GetType(CallI2)), CallI2)
                Export045 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945305)), GetType(CallI)), CallI)
                Export046 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945343)), GetType(CallI2)), CallI2)
                Export047 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945745)), GetType(CallI3)), CallI3)
                Export048 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945781)), GetType(CallI2)), CallI2)
                Export049 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945773)), GetType(CallIS2I2)), CallIS2I2)
                Export050 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945679)), GetType(CallI)), CallI)
                Export051 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945698)), GetType(CallI)), CallI)
                Export052 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945600)), GetType(CallIS)), CallIS)
                Export053 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945636)), GetType(CallI2)), CallI2)
                Export054 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945565)), GetType(CallI)), CallI)
                Export055 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630945587)), GetType(CallI)), CallI)
                Export056 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947037)), GetType(CallI2)), CallI2)
                Export057 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947070)), GetType(CallI4)), CallI4)
                Export058 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946967)), GetType(CallI2)), CallI2)
                Export059 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946954)), GetType(CallI)), CallI)
                Export060 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946978)), GetType(CallI)), CallI)
                Export061 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946894)), GetType(CallI3)), CallI3)
                Export062 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946924)), GetType(CallI)), CallI)
                Export063 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946818)), GetType(CallI2)), CallI2)
                Export064 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946854)), GetType(CallI2)), CallI2)
                Export065 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947291)), GetType(CallI)), CallI)
                Export066 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947326)), GetType(CallI)), CallI)
                Export067 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947231)), GetType(CallI)), CallI)
                Export068 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947263)), GetType(CallI2S)), CallI2S)
                ' Here the IntPtr-returning stub is built. A key for an export that actually
                ' returns a 32-bit value would, in a 64-bit process, yield an IntPtr whose upper
                ' half is whatever the register held.
                Export069 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947164)), GetType(PtrCallI2)), PtrCallI2)
                ' This is the binding LibrarySession depends on first. If this line throws, no
                ' session can be started.
                Export070 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947191)), GetType(CallNoArgs)), CallNoArgs)
                ' Export071 is the first binding after the session-starting export. From here on,
                ' a missing name fails the whole constructor after Export070 has already been
                ' bound.
                Export071 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947179)), GetType(CallI)), CallI)
                Export072 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947081)), GetType(CallI3)), CallI3)
                Export073 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947107)), GetType(CallI2)), CallI2)
                Export074 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946502)), GetType(CallI3)), CallI3)
                Export075 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946554)), GetType(CallI4)), CallI4)
                Export076 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946456)), GetType(CallI2)), CallI2)
                Export077 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946482)), GetType(CallI4D4)), CallI4D4)
                Export078 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946387)), GetType(CallI4D5)), CallI4D5)
                Export079 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946427)), GetType(CallI2S)), CallI2S)
                ' GetType(PtrCallI4) must stay with this line. Giving Export086, Export291 or
                ' Export479 this type instead would make DirectCast reject the delegate, because
                ' those fields are declared PtrCallI4Variant2.
                Export080 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946308)), GetType(PtrCallI4)), PtrCallI4)
                Export081 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946340)), GetType(CallI3)), CallI3)
                Export082 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946781)), GetType(CallI3)), CallI3)
                Export083 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946808)), GetType(CallI2)), CallI2)
                Export084 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946714)), GetType(PtrCallI3)), PtrCallI3)
                Export085 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946724)), GetType(PtrCallI3)), PtrCallI3)
                ' This line and the PtrCallI4 line above bind the same shape through different
                ' types. Each GetType has to agree with its own field, or the cast fails at run
                ' time with InvalidCastException.
                Export086 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946630)), GetType(PtrCallI4Variant2)), PtrCallI4Variant2)
                ' The first Double-returning binding. The stub reads the floating-point result
                ' register, so this key must resolve to an export that returns a double.
                Export087 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946659)), GetType(DblCallI5)), DblCallI5)
                Export088 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946575)), GetType(CallI5)), CallI5)
                Export089 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630946603)), GetType(CallI3)), CallI3)
                Export090 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948085)), GetType(PtrCallI2S)), PtrCallI2S)
                Export091 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947988)), GetType(CallI2)), CallI2)
                ' PtrCallI3Variant2 is named in both GetType and DirectCast. Writing PtrCallI3 in
                ' just one of the two places fails the cast at run time.
                Export092 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947979)), GetType(PtrCallI3Variant2)), PtrCallI3Variant2)
                Export093 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947925)), GetType(DblCallI5)), DblCallI5)
                Export094 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947912)), GetType(PtrCallI3Variant2)), PtrCallI3Variant2)
                Export095 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947863)), GetType(CallI2)), CallI2)
                Export096 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947892)), GetType(DblCallI3)), DblCallI3)
                Export097 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947882)), GetType(CallI3)), CallI3)
                Export098 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948299)), GetType(DblCallI3)), DblCallI3)
                Export099 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948328)), GetType(CallI4)), CallI4)
                Export100 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948227)), GetType(CallI3)), CallI3)
                Export101 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948260)), GetType(CallI5)), CallI5)
                Export102 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948189)), GetType(CallI2)), CallI2)
                Export103 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948213)), GetType(CallI3)), CallI3)
                Export104 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948206)), GetType(CallIS2)), CallIS2)
                Export105 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948103)), GetType(CallIS2)), CallIS2)
                Export106 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948128)), GetType(CallI3)), CallI3)
                Export107 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947525)), GetType(CallI2)), CallI2)
                ' The stub for CallI4P passes its fifth argument as an address with no pinning.
                ' Invoking it with the address of managed data that is not pinned lets the garbage
                ' collector move that data during the call.
                Export108 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947559)), GetType(CallI4P)), CallI4P)
                Export109 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947462)), GetType(CallI5S)), CallI5S)
                Export110 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947495)), GetType(PtrCallI5)), PtrCallI5)
                Export111 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947394)), GetType(CallI5)), CallI5)
                Export112 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947429)), GetType(CallI2S)), CallI2S)
                Export113 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947352)), GetType(CallI4S)), CallI4S)
                Export114 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947364)), GetType(CallI2S2)), CallI2S2)
                Export115 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947803)), GetType(CallI4D4)), CallI4D4)
                Export116 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947838)), GetType(CallI3D2)), CallI3D2)
                Export117 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947730)), GetType(CallID4)), CallID4)
                Export118 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947768)), GetType(CallI3)), CallI3)
                Export119 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947649)), GetType(CallID)), CallID)
                Export120 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947690)), GetType(CallI)), CallI)
                Export121 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947584)), GetType(CallIS3)), CallIS3)
                Export122 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630947642)), GetType(CallI2)), CallI2)
                Export123 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949087)), GetType(CallI2)), CallI2)
                Export124 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949118)), GetType(CallI)), CallI)
                Export125 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949016)), GetType(CallI2)), CallI2)
                Export126 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949054)), GetType(CallI2)), CallI2)
                Export127 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948935)), GetType(CallI2)), CallI2)
                Export128 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948967)), GetType(CallI3)), CallI3)
                Export129 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948889)), GetType(CallIS2)), CallIS2)
                Export130 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948923)), GetType(CallI)), CallI)
                Export131 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949343)), GetType(CallID5I2)), CallID5I2)
                Export132 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949365)), GetType(CallID4SI2)), CallID4SI2)
                Export133 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949359)), GetType(CallID4I)), CallID4I)
                Export134 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949253)), GetType(CallI2D4)), CallI2D4)
                Export135 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949284)), GetType(CallID3I)), CallID3I)
                Export136 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949213)), GetType(CallID3SI3)), CallID3SI3)
                Export137 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949240)), GetType(CallID4I)), CallID4I)
                Export138 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949138)), GetType(CallID6I2)), CallID6I2)
                Export139 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949168)), GetType(CallID3S)), CallID3S)
                Export140 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949163)), GetType(PtrCallID4S)), PtrCallID4S)
                Export141 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948553)), GetType(CallID4)), CallID4)
                Export142 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948577)), GetType(CallID6)), CallID6)
                Export143 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948487)), GetType(CallID4)), CallID4)
                Export144 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948542)), GetType(CallID2S2)), CallID2S2)
                Export145 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948446)), GetType(CallID2SI)), CallID2SI)
                Export146 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948477)), GetType(CallI2)), CallI2)
                Export147 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948372)), GetType(CallI2)), CallI2)
                Export148 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948362)), GetType(CallI2)), CallI2)
                Export149 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948822)), GetType(CallID5I)), CallID5I)
                Export150 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948811)), GetType(CallI2D5)), CallI2D5)
                Export151 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948753)), GetType(CallID5)), CallID5)
                Export152 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948784)), GetType(CallID3S2)), CallID3S2)
                Export153 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948703)), GetType(CallID3S)), CallID3S)
                Export154 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948733)), GetType(CallID5SI)), CallID5SI)
                Export155 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948638)), GetType(CallID5I)), CallID5I)
                Export156 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630948659)), GetType(CallID3)), CallID3)
                Export157 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950097)), GetType(CallID3S)), CallID3S)
                ' Binding through DblCallI2D3I2. Its result is read as a Double, and its 40 bytes
                ' of arguments must match the export's own parameter list.
                Export158 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950134)), GetType(DblCallI2D3I2)), DblCallI2D3I2)
                Export159 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950122)), GetType(CallID2S)), CallID2S)
                Export160 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950017)), GetType(CallID4SI)), CallID4SI)
                Export161 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950075)), GetType(CallID4SI)), CallID4SI)
                Export162 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949981)), GetType(CallID3S)), CallID3S)
                Export163 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950003)), GetType(CallI)), CallI)
                Export164 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949919)), GetType(CallIS3)), CallIS3)
                Export165 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949943)), GetType(CallI)), CallI)
                Export166 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950359)), GetType(CallI)), CallI)
                ' The first of the two CallI9 bindings; the other binds Export543.
                Export167 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950398)), GetType(CallI9)), CallI9)
                Export168 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950302)), GetType(CallIS2I2)), CallIS2I2)
                Export169 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950324)), GetType(CallIS4I2)), CallIS4I2)
                Export170 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950318)), GetType(CallIS)), CallIS)
                Export171 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950219)), GetType(CallI)), CallI)
                Export172 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950165)), GetType(CallI)), CallI)
                Export173 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950196)), GetType(CallI)), CallI)
                Export174 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949589)), GetType(CallI)), CallI)
                Export175 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949577)), GetType(PtrCallIS2I)), PtrCallIS2I)
                Export176 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949534)), GetType(PtrCallIS2I2)), PtrCallIS2I2)
                Export177 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949560)), GetType(CallIS4)), CallIS4)
                Export178 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949471)), GetType(CallIS)), CallIS)
                Export179 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949503)), GetType(CallI3)), CallI3)
                Export180 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949394)), GetType(CallIS)), CallIS)
                Export181 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949430)), GetType(PtrCallISI)), PtrCallISI)
                Export182 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949417)), GetType(CallI)), CallI)
                Export183 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949825)), GetType(CallIS)), CallIS)
                Export184 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949868)), GetType(CallI)), CallI)
                Export185 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949765)), GetType(CallID4I3)), CallID4I3)
                Export186 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949820)), GetType(CallID5SI)), CallID5SI)
                Export187 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949724)), GetType(CallID4SI)), CallID4SI)
                Export188 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949749)), GetType(CallI2)), CallI2)
                Export189 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949652)), GetType(CallI)), CallI)
                Export190 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949644)), GetType(PtrCallI)), PtrCallI)
                Export191 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630949669)), GetType(CallI)), CallI)
                Export192 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951130)), GetType(PtrCallI)), PtrCallI)
                Export193 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951153)), GetType(PtrCallI)), PtrCallI)
                Export194 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951061)), GetType(CallI)), CallI)
                Export195 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951052)), GetType(CallI)), CallI)
                Export196 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951099)), GetType(CallI)), CallI)
                Export197 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951000)), GetType(CallI2)), CallI2)
                Export198 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951033)), GetType(CallI2S2)), CallI2S2)
                Export199 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950913)), GetType(CallI2S2)), CallI2S2)
                Export200 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950958)), GetType(CallI2)), CallI2)
                Export201 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951362)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export202 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951398)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export203 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951321)), GetType(PtrCallI3)), PtrCallI3)
                Export204 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951359)), GetType(CallI2)), CallI2)
                Export205 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951262)), GetType(DblCallI3)), DblCallI3)
                Export206 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951288)), GetType(CallI2)), CallI2)
                Export207 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951187)), GetType(CallI3)), CallI3)
                Export208 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951229)), GetType(CallI2)), CallI2)
                Export209 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950621)), GetType(DblCallI4)), DblCallI4)
                Export210 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950654)), GetType(PtrCallI3)), PtrCallI3)
                ' DblCallIDSI pairs a Double result with a string argument. The string copy is
                ' freed before the Double result is handed back to the caller.
                Export211 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950552)), GetType(DblCallIDSI)), DblCallIDSI)
                Export212 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950590)), GetType(PtrCallI)), PtrCallI)
                Export213 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950487)), GetType(CallI2)), CallI2)
                Export214 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950475)), GetType(CallI2)), CallI2)
                Export215 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950511)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                ' PtrCallI3Variant3 occurs on this binding and its field declaration only.
                Export216 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950402)), GetType(PtrCallI3Variant3)), PtrCallI3Variant3)
                Export217 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950436)), GetType(PtrCallIS)), PtrCallIS)
                Export218 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950848)), GetType(PtrCallIVariant2)), PtrCallIVariant2)
                Export219 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950895)), GetType(PtrCallIS)), PtrCallIS)
                Export220 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950794)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export221 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950830)), GetType(PtrCallI)), PtrCallI)
                Export222 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950730)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export223 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950764)), GetType(CallI2)), CallI2)
                Export224 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950662)), GetType(CallI2)), CallI2)
                Export225 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630950712)), GetType(DblCallI3)), DblCallI3)
                Export226 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952147)), GetType(PtrCallIS)), PtrCallIS)
                Export227 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952178)), GetType(PtrCallI)), PtrCallI)
                Export228 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952092)), GetType(CallI)), CallI)
                Export229 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952126)), GetType(CallI2)), CallI2)
                Export230 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952018)), GetType(PtrCallI3)), PtrCallI3)
                Export231 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952062)), GetType(PtrCallI)), PtrCallI)
                Export232 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951960)), GetType(PtrCallI)), PtrCallI)
                Export233 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951974)), GetType(CallI2S)), CallI2S)
                Export234 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952393)), GetType(PtrCallI2)), PtrCallI2)
                Export235 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952350)), GetType(CallI2)), CallI2)
                Export236 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952382)), GetType(CallI3)), CallI3)
                Export237 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952263)), GetType(PtrCallI3)), PtrCallI3)
                Export238 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952296)), GetType(PtrCallI)), PtrCallI)
                Export239 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952247)), GetType(PtrCallIS2)), PtrCallIS2)
                Export240 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951637)), GetType(CallI2)), CallI2)
                Export241 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951664)), GetType(CallI)), CallI)
                Export242 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951574)), GetType(CallI)), CallI)
                Export243 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951604)), GetType(CallI2)), CallI2)
                Export244 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951596)), GetType(CallI)), CallI)
                Export245 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951502)), GetType(CallI2S)), CallI2S)
                Export246 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951529)), GetType(CallI2)), CallI2)
                Export247 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951477)), GetType(CallI2)), CallI2)
                Export248 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951890)), GetType(DblCallI3)), DblCallI3)
                Export249 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951908)), GetType(DblCallI3)), DblCallI3)
                Export250 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951810)), GetType(DblCallI3)), DblCallI3)
                Export251 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951851)), GetType(CallI2)), CallI2)
                Export252 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951793)), GetType(DblCallI3)), DblCallI3)
                Export253 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951697)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export254 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630951731)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export255 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953176)), GetType(CallI2)), CallI2)
                Export256 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953189)), GetType(DblCallI3)), DblCallI3)
                Export257 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953093)), GetType(CallI2)), CallI2)
                Export258 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953124)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export259 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953027)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export260 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953065)), GetType(CallI2)), CallI2)
                Export261 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952969)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export262 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953428)), GetType(PtrCallI2S)), PtrCallI2S)
                Export263 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953457)), GetType(CallI2)), CallI2)
                Export264 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953372)), GetType(CallI2)), CallI2)
                Export265 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953405)), GetType(CallI2)), CallI2)
                Export266 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953304)), GetType(CallI2)), CallI2)
                Export267 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953343)), GetType(CallI2)), CallI2)
                Export268 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953243)), GetType(CallI2)), CallI2)
                Export269 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630953254)), GetType(CallI2)), CallI2)
                Export270 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952641)), GetType(CallI2)), CallI2)
                Export271 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952684)), GetType(CallI2)), CallI2)
                Export272 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952591)), GetType(PtrCallI3)), PtrCallI3)
                Export273 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952617)), GetType(CallI3)), CallI3)
                Export274 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952560)), GetType(CallI2)), CallI2)
                Export275 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952467)), GetType(CallI3)), CallI3)
                Export276 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952511)), GetType(DblCallI2)), DblCallI2)
                Export277 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952922)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export278 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952954)), GetType(CallI2)), CallI2)
                Export279 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952857)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export280 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952889)), GetType(PtrCallIS)), PtrCallIS)
                Export281 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952768)), GetType(CallI2)), CallI2)
                Export282 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952802)), GetType(PtrCallI2S)), PtrCallI2S)
                Export283 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952716)), GetType(CallI)), CallI)
                Export284 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630952739)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export285 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970561)), GetType(PtrCallIS)), PtrCallIS)
                ' This line binds a Double-returning stub, and the next binds an Integer-returning
                ' one for the same parameter shape. The return type in each GetType is the only
                ' difference between the two stubs.
                Export286 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970595)), GetType(DblCallIDS)), DblCallIDS)
                ' CallIDS reads the integer return register, unlike the DblCallIDS stub bound on
                ' the line above.
                Export287 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970499)), GetType(CallIDS)), CallIDS)
                Export288 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970542)), GetType(DblCallIDS)), DblCallIDS)
                Export289 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970445)), GetType(CallI2)), CallI2)
                Export290 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970470)), GetType(CallI2)), CallI2)
                Export291 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970374)), GetType(PtrCallI4Variant2)), PtrCallI4Variant2)
                Export292 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970409)), GetType(DblCallI4)), DblCallI4)
                Export293 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970867)), GetType(CallI4)), CallI4)
                Export294 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970757)), GetType(CallI)), CallI)
                Export295 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970791)), GetType(CallIS)), CallIS)
                ' The stub for CallIP passes the address exactly as given, with no conversion.
                Export296 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970695)), GetType(CallIP)), CallIP)
                Export297 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970729)), GetType(CallI)), CallI)
                Export298 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970634)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export299 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970671)), GetType(PtrCallI3)), PtrCallI3)
                Export300 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970096)), GetType(PtrCallI3)), PtrCallI3)
                Export301 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970010)), GetType(CallIS)), CallIS)
                Export302 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970035)), GetType(PtrCallI)), PtrCallI)
                Export303 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630969951)), GetType(CallI)), CallI)
                Export304 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630969976)), GetType(CallI2)), CallI2)
                Export305 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630969856)), GetType(DblCallI3)), DblCallI3)
                Export306 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630969903)), GetType(CallI2)), CallI2)
                Export307 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970364)), GetType(CallI2)), CallI2)
                Export308 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970264)), GetType(CallI2)), CallI2)
                Export309 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970276)), GetType(CallI2)), CallI2)
                Export310 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970178)), GetType(DblCallI3)), DblCallI3)
                Export311 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970223)), GetType(CallI2)), CallI2)
                Export312 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970165)), GetType(DblCallI3)), DblCallI3)
                Export313 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971602)), GetType(CallI3)), CallI3)
                Export314 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971634)), GetType(CallIS)), CallIS)
                Export315 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971548)), GetType(CallI2)), CallI2)
                Export316 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971569)), GetType(CallI)), CallI)
                Export317 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971478)), GetType(PtrCallI2)), PtrCallI2)
                Export318 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971510)), GetType(CallI)), CallI)
                Export319 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971421)), GetType(PtrCallI)), PtrCallI)
                Export320 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971451)), GetType(CallI)), CallI)
                Export321 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971855)), GetType(CallI2)), CallI2)
                Export322 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971800)), GetType(CallI3)), CallI3)
                Export323 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971818)), GetType(PtrCallI3)), PtrCallI3)
                Export324 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971751)), GetType(CallI3)), CallI3)
                Export325 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971708)), GetType(CallI3)), CallI3)
                Export326 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971080)), GetType(CallI3)), CallI3)
                Export327 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971036)), GetType(CallI2)), CallI2)
                Export328 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971044)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export329 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970958)), GetType(CallI2)), CallI2)
                Export330 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970909)), GetType(CallI2)), CallI2)
                Export331 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630970914)), GetType(CallI)), CallI)
                Export332 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971354)), GetType(CallI2)), CallI2)
                Export333 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971387)), GetType(DblCallI3)), DblCallI3)
                Export334 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971289)), GetType(CallI2)), CallI2)
                Export335 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971326)), GetType(CallI2)), CallI2)
                Export336 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971217)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export337 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971260)), GetType(CallI2)), CallI2)
                Export338 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971161)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export339 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971194)), GetType(CallI2)), CallI2)
                Export340 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972639)), GetType(CallI2)), CallI2)
                Export341 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972669)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export342 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972573)), GetType(DblCallI3)), DblCallI3)
                Export343 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972598)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export344 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972503)), GetType(PtrCallIVariant2)), PtrCallIVariant2)
                Export345 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972540)), GetType(CallI2)), CallI2)
                Export346 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972435)), GetType(PtrCallIS)), PtrCallIS)
                Export347 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972467)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export348 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972895)), GetType(CallI)), CallI)
                Export349 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972921)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export350 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972828)), GetType(CallI)), CallI)
                Export351 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972848)), GetType(CallI)), CallI)
                Export352 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972842)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export353 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972748)), GetType(CallI)), CallI)
                Export354 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972783)), GetType(CallI2)), CallI2)
                Export355 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972687)), GetType(CallI2)), CallI2)
                Export356 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972718)), GetType(CallI2)), CallI2)
                Export357 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972099)), GetType(PtrCallIS)), PtrCallIS)
                ' PtrCallISVariant2 is named here in place of PtrCallIS, which the neighbouring
                ' string-and-pointer lines use. The field declared for Export358 requires it.
                Export358 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972128)), GetType(PtrCallISVariant2)), PtrCallISVariant2)
                Export359 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972040)), GetType(PtrCallIS)), PtrCallIS)
                Export360 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972075)), GetType(PtrCallI)), PtrCallI)
                Export361 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971977)), GetType(DblCallI)), DblCallI)
                Export362 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972014)), GetType(CallI2)), CallI2)
                Export363 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971919)), GetType(PtrCallI3)), PtrCallI3)
                Export364 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630971951)), GetType(DblCallI5)), DblCallI5)
                Export365 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972405)), GetType(CallI5)), CallI5)
                Export366 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972307)), GetType(PtrCallI5Variant2)), PtrCallI5Variant2)
                Export367 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972345)), GetType(CallI2)), CallI2)
                Export368 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972251)), GetType(CallI2)), CallI2)
                Export369 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972262)), GetType(CallI2)), CallI2)
                Export370 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972165)), GetType(PtrCallI)), PtrCallI)
                Export371 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972223)), GetType(DblCallI)), DblCallI)
                Export372 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973651)), GetType(DblCallI2)), DblCallI2)
                Export373 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973686)), GetType(DblCallI)), DblCallI)
                Export374 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973675)), GetType(DblCallI)), DblCallI)
                Export375 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973583)), GetType(DblCallI)), DblCallI)
                Export376 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973601)), GetType(DblCallIS)), DblCallIS)
                Export377 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973508)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export378 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973547)), GetType(DblCallI3)), DblCallI3)
                Export379 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973449)), GetType(CallI2)), CallI2)
                Export380 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973910)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export381 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973940)), GetType(CallI2)), CallI2)
                Export382 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973840)), GetType(CallI2)), CallI2)
                ' PtrCallIDS2 is bound here and again for Export384 on the next line.
                Export383 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973875)), GetType(PtrCallIDS2)), PtrCallIDS2)
                Export384 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973776)), GetType(PtrCallIDS2)), PtrCallIDS2)
                Export385 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973816)), GetType(DblCallIDS)), DblCallIDS)
                Export386 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973723)), GetType(CallIDS)), CallIDS)
                Export387 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973729)), GetType(CallI)), CallI)
                Export388 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973132)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export389 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973166)), GetType(PtrCallIS)), PtrCallIS)
                Export390 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973065)), GetType(PtrCallIS)), PtrCallIS)
                Export391 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973012)), GetType(CallI)), CallI)
                Export392 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973040)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export393 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972954)), GetType(CallI)), CallI)
                Export394 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630972985)), GetType(CallI2)), CallI2)
                Export395 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973394)), GetType(CallI)), CallI)
                Export396 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973385)), GetType(CallI)), CallI)
                Export397 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973410)), GetType(CallI)), CallI)
                Export398 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973319)), GetType(CallI)), CallI)
                Export399 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973369)), GetType(CallI)), CallI)
                Export400 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973249)), GetType(CallI)), CallI)
                Export401 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973292)), GetType(CallI)), CallI)
                Export402 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973188)), GetType(CallI)), CallI)
                Export403 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973218)), GetType(CallI)), CallI)
                Export404 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974683)), GetType(CallISI2)), CallISI2)
                Export405 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974715)), GetType(CallI3)), CallI3)
                Export406 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974621)), GetType(CallI4)), CallI4)
                Export407 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974654)), GetType(CallI4)), CallI4)
                Export408 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974556)), GetType(CallI2)), CallI2)
                Export409 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974579)), GetType(CallI)), CallI)
                Export410 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974487)), GetType(PtrCallI)), PtrCallI)
                Export411 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974517)), GetType(PtrCallI)), PtrCallI)
                Export412 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974506)), GetType(PtrCallI)), PtrCallI)
                Export413 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974924)), GetType(CallI)), CallI)
                Export414 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974949)), GetType(CallIDI)), CallIDI)
                Export415 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974852)), GetType(CallIS2)), CallIS2)
                ' CallIPS is the only stub here that passes a raw address and a UTF-16 copy in the
                ' same call.
                Export416 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974911)), GetType(CallIPS)), CallIPS)
                Export417 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974812)), GetType(CallI)), CallI)
                Export418 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974836)), GetType(CallI2)), CallI2)
                Export419 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974824)), GetType(CallIS2)), CallIS2)
                Export420 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974732)), GetType(CallIS2)), CallIS2)
                Export421 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974764)), GetType(CallIS3)), CallIS3)
                Export422 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974149)), GetType(CallI6)), CallI6)
                Export423 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974203)), GetType(CallI3)), CallI3)
                Export424 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974107)), GetType(CallI3)), CallI3)
                Export425 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974138)), GetType(CallI3)), CallI3)
                Export426 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974042)), GetType(CallI2)), CallI2)
                Export427 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974065)), GetType(CallID2)), CallID2)
                Export428 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974056)), GetType(CallID)), CallID)
                Export429 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973964)), GetType(CallI2SI)), CallI2SI)
                Export430 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630973996)), GetType(CallI)), CallI)
                Export431 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974403)), GetType(PtrCallIS)), PtrCallIS)
                Export432 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974434)), GetType(CallI4D4)), CallI4D4)
                Export433 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974343)), GetType(CallI)), CallI)
                Export434 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974393)), GetType(CallISI)), CallISI)
                Export435 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974300)), GetType(CallISI)), CallISI)
                Export436 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974334)), GetType(CallIS)), CallIS)
                Export437 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974212)), GetType(CallI2SID)), CallI2SID)
                Export438 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974269)), GetType(CallI)), CallI)
                Export439 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974251)), GetType(CallI3)), CallI3)
                Export440 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975733)), GetType(CallI2)), CallI2)
                Export441 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975724)), GetType(CallIS)), CallIS)
                ' CallISD10I gets its 92-byte stub from this line, for the single field of that
                ' type.
                Export442 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975631)), GetType(CallISD10I)), CallISD10I)
                Export443 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975663)), GetType(CallI2S)), CallI2S)
                Export444 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975566)), GetType(CallIS)), CallIS)
                Export445 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975599)), GetType(CallI)), CallI)
                Export446 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975498)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export447 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975531)), GetType(CallI)), CallI)
                Export448 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975986)), GetType(CallI2)), CallI2)
                Export449 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975899)), GetType(CallIS)), CallIS)
                Export450 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975907)), GetType(CallI2)), CallI2)
                Export451 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975815)), GetType(CallI2)), CallI2)
                Export452 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975865)), GetType(CallI)), CallI)
                Export453 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975745)), GetType(CallI)), CallI)
                Export454 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975780)), GetType(PtrCallI2Variant2)), PtrCallI2Variant2)
                Export455 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975199)), GetType(CallI)), CallI)
                Export456 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975223)), GetType(DblCallI)), DblCallI)
                Export457 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975208)), GetType(CallIS2)), CallIS2)
                Export458 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975115)), GetType(CallI)), CallI)
                Export459 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975150)), GetType(DblCallI)), DblCallI)
                Export460 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975046)), GetType(CallISI3)), CallISI3)
                ' Binding the CallISI3S stub. Both of its strings are marshaled as LPWStr.
                Export461 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975098)), GetType(CallISI3S)), CallISI3S)
                Export462 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630974980)), GetType(CallI3S)), CallI3S)
                Export463 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975039)), GetType(CallIP)), CallIP)
                Export464 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975443)), GetType(CallI)), CallI)
                Export465 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975472)), GetType(CallI2)), CallI2)
                Export466 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975389)), GetType(CallIS)), CallIS)
                Export467 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975419)), GetType(CallI2)), CallI2)
                Export468 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975320)), GetType(CallI2)), CallI2)
                Export469 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975353)), GetType(CallI2)), CallI2)
                Export470 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975234)), GetType(CallIS)), CallIS)
                Export471 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630975279)), GetType(CallI2)), CallI2)
                Export472 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976707)), GetType(CallI)), CallI)
                Export473 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976660)), GetType(CallIS)), CallIS)
                Export474 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976654)), GetType(CallI)), CallI)
                Export475 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976686)), GetType(CallI2)), CallI2)
                Export476 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976589)), GetType(CallI5S)), CallI5S)
                ' The CallI3P stub passes its trailing IntPtr unchanged.
                Export477 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976616)), GetType(CallI3P)), CallI3P)
                Export478 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976525)), GetType(CallI4S)), CallI4S)
                Export479 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976556)), GetType(PtrCallI4Variant2)), PtrCallI4Variant2)
                Export480 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976973)), GetType(CallI)), CallI)
                Export481 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976992)), GetType(CallI3)), CallI3)
                Export482 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976923)), GetType(CallIS2)), CallIS2)
                Export483 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976956)), GetType(CallI2)), CallI2)
                Export484 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976863)), GetType(CallIS2I)), CallIS2I)
                ' PtrCallIAI marshals its String argument as ANSI, so characters outside the
                ' current ANSI code page are altered before the export sees them.
                Export485 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976870)), GetType(PtrCallIAI)), PtrCallIAI)
                Export486 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976783)), GetType(CallI2)), CallI2)
                Export487 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976802)), GetType(CallI2)), CallI2)
                Export488 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976219)), GetType(CallIS)), CallIS)
                Export489 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976248)), GetType(CallI4S)), CallI4S)
                Export490 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976130)), GetType(CallIS)), CallIS)
                Export491 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976160)), GetType(PtrCallIVariant2)), PtrCallIVariant2)
                Export492 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976064)), GetType(CallI)), CallI)
                Export493 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976120)), GetType(CallIS)), CallIS)
                Export494 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976016)), GetType(CallIS)), CallIS)
                Export495 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976009)), GetType(PtrCallIVariant2)), PtrCallIVariant2)
                Export496 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976044)), GetType(CallI2)), CallI2)
                Export497 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976455)), GetType(CallI2)), CallI2)
                Export498 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976481)), GetType(CallI2)), CallI2)
                Export499 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976390)), GetType(CallI2)), CallI2)
                Export500 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976447)), GetType(CallI2)), CallI2)
                Export501 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976337)), GetType(CallI2)), CallI2)
                Export502 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976330)), GetType(CallI2)), CallI2)
                Export503 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976367)), GetType(CallI)), CallI)
                Export504 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976270)), GetType(CallI)), CallI)
                Export505 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630976289)), GetType(CallI)), CallI)
                Export506 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977733)), GetType(CallI)), CallI)
                Export507 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977784)), GetType(CallI2S)), CallI2S)
                Export508 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977683)), GetType(CallI2D3)), CallI2D3)
                Export509 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977725)), GetType(CallI2DID2)), CallI2DID2)
                Export510 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977631)), GetType(CallI2S)), CallI2S)
                ' CallI3D8 is bound here for Export511, its only field.
                Export511 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977662)), GetType(CallI3D8)), CallI3D8)
                Export512 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977567)), GetType(CallI3S)), CallI3S)
                Export513 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977593)), GetType(CallI2)), CallI2)
                Export514 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630978003)), GetType(CallIS)), CallIS)
                Export515 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630978036)), GetType(CallI2)), CallI2)
                Export516 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630978031)), GetType(CallIS)), CallIS)
                Export517 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977932)), GetType(CallI3)), CallI3)
                Export518 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977952)), GetType(CallI3)), CallI3)
                Export519 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977860)), GetType(CallI2S)), CallI2S)
                Export520 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977919)), GetType(CallIS)), CallIS)
                Export521 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977822)), GetType(CallI3)), CallI3)
                Export522 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977828)), GetType(CallI5)), CallI5)
                Export523 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977227)), GetType(CallIS2)), CallIS2)
                Export524 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977175)), GetType(CallI3)), CallI3)
                Export525 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977162)), GetType(CallI)), CallI)
                Export526 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977192)), GetType(CallI)), CallI)
                Export527 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977141)), GetType(CallI3)), CallI3)
                Export528 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977044)), GetType(CallIP)), CallIP)
                Export529 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977085)), GetType(CallI2)), CallI2)
                Export530 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977476)), GetType(CallID4)), CallID4)
                Export531 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977533)), GetType(CallIS2)), CallIS2)
                Export532 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977432)), GetType(CallISD)), CallISD)
                Export533 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977464)), GetType(CallI4D4)), CallI4D4)
                Export534 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977368)), GetType(CallI3D)), CallI3D)
                Export535 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977395)), GetType(CallIS)), CallIS)
                Export536 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977309)), GetType(CallI3S)), CallI3S)
                Export537 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630977318)), GetType(CallID3)), CallID3)
                Export538 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962393)), GetType(CallID4)), CallID4)
                Export539 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962424)), GetType(CallISD)), CallISD)
                Export540 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962334)), GetType(CallIS)), CallIS)
                Export541 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962354)), GetType(CallI2)), CallI2)
                Export542 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962258)), GetType(CallI2)), CallI2)
                Export543 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962288)), GetType(CallI9)), CallI9)
                Export544 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962283)), GetType(CallI3)), CallI3)
                Export545 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962231)), GetType(CallI3)), CallI3)
                Export546 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962652)), GetType(CallI2D3)), CallI2D3)
                Export547 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962662)), GetType(CallI2D4)), CallI2D4)
                Export548 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962612)), GetType(CallI2SD)), CallI2SD)
                Export549 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962521)), GetType(CallI2D3)), CallI2D3)
                Export550 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962535)), GetType(CallI2D4)), CallI2D4)
                Export551 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962441)), GetType(CallI2SD)), CallI2SD)
                Export552 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961874)), GetType(CallI2DID2)), CallI2DID2)
                Export553 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961912)), GetType(CallI2D4)), CallI2D4)
                Export554 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961817)), GetType(CallI3)), CallI3)
                Export555 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961829)), GetType(CallI2S)), CallI2S)
                Export556 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961735)), GetType(CallI4)), CallI4)
                Export557 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961772)), GetType(CallI2S)), CallI2S)
                Export558 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961673)), GetType(CallI3)), CallI3)
                Export559 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962134)), GetType(CallI2D3)), CallI2D3)
                Export560 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962166)), GetType(CallI2D4)), CallI2D4)
                Export561 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962066)), GetType(CallI2SD)), CallI2SD)
                Export562 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962109)), GetType(CallI3)), CallI3)
                Export563 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962012)), GetType(CallI2S)), CallI2S)
                Export564 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962043)), GetType(CallI2S)), CallI2S)
                Export565 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961921)), GetType(CallI3)), CallI3)
                Export566 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630961953)), GetType(CallI3)), CallI3)
                Export567 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963392)), GetType(CallI3)), CallI3)
                Export568 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963432)), GetType(CallI4)), CallI4)
                Export569 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963343)), GetType(CallI7)), CallI7)
                Export570 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963371)), GetType(CallI3)), CallI3)
                Export571 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963316)), GetType(CallI3)), CallI3)
                Export572 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963223)), GetType(CallI3)), CallI3)
                Export573 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963250)), GetType(CallI3)), CallI3)
                Export574 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963665)), GetType(CallI3)), CallI3)
                Export575 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963709)), GetType(CallI3)), CallI3)
                Export576 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963608)), GetType(CallI3)), CallI3)
                Export577 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963643)), GetType(CallI3)), CallI3)
                Export578 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963526)), GetType(CallI3)), CallI3)
                Export579 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963565)), GetType(CallI2S2)), CallI2S2)
                Export580 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963508)), GetType(CallI3)), CallI3)
                Export581 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962903)), GetType(CallI7)), CallI7)
                Export582 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962931)), GetType(CallI2D)), CallI2D)
                Export583 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962846)), GetType(CallI2S)), CallI2S)
                Export584 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962878)), GetType(CallIS2)), CallIS2)
                Export585 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962757)), GetType(CallI3)), CallI3)
                Export586 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962791)), GetType(CallIS)), CallIS)
                Export587 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962688)), GetType(CallI3)), CallI3)
                Export588 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962720)), GetType(CallISI)), CallISI)
                Export589 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963142)), GetType(CallISI)), CallISI)
                Export590 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963170)), GetType(CallISI)), CallISI)
                Export591 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963074)), GetType(CallISI)), CallISI)
                Export592 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963106)), GetType(CallI2)), CallI2)
                Export593 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963015)), GetType(CallID6)), CallID6)
                Export594 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963066)), GetType(CallID8)), CallID8)
                Export595 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962969)), GetType(CallI2)), CallI2)
                Export596 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630962981)), GetType(CallI2)), CallI2)
                Export597 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964420)), GetType(CallI4)), CallI4)
                Export598 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964453)), GetType(CallI2S)), CallI2S)
                Export599 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964378)), GetType(CallI2)), CallI2)
                Export600 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964415)), GetType(CallI2)), CallI2)
                Export601 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964319)), GetType(CallISI)), CallISI)
                Export602 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964336)), GetType(CallI2)), CallI2)
                Export603 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964329)), GetType(CallID3)), CallID3)
                Export604 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964236)), GetType(CallID4)), CallID4)
                Export605 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964259)), GetType(CallISD)), CallISD)
                Export606 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964673)), GetType(CallID2)), CallID2)
                Export607 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964731)), GetType(CallIS)), CallIS)
                Export608 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964639)), GetType(CallI2)), CallI2)
                Export609 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964657)), GetType(CallIS)), CallIS)
                Export610 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964565)), GetType(CallID)), CallID)
                Export611 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964552)), GetType(CallI2D4)), CallI2D4)
                Export612 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964586)), GetType(CallI3)), CallI3)
                Export613 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964530)), GetType(CallI3D)), CallI3D)
                Export614 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963929)), GetType(CallI3)), CallI3)
                Export615 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963950)), GetType(CallI3)), CallI3)
                Export616 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963892)), GetType(CallI3D)), CallI3D)
                Export617 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963793)), GetType(CallI3)), CallI3)
                Export618 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963839)), GetType(CallI3D)), CallI3D)
                Export619 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963716)), GetType(CallI5)), CallI5)
                Export620 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963748)), GetType(CallI2)), CallI2)
                Export621 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964166)), GetType(CallI2)), CallI2)
                Export622 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964199)), GetType(CallI2P)), CallI2P)
                Export623 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964097)), GetType(CallI3)), CallI3)
                Export624 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964136)), GetType(CallI4D4)), CallI4D4)
                Export625 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964083)), GetType(CallIS)), CallIS)
                Export626 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630963993)), GetType(CallIS)), CallIS)
                Export627 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964025)), GetType(CallI4)), CallI4)
                Export628 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965453)), GetType(CallI3)), CallI3)
                Export629 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965404)), GetType(CallI3)), CallI3)
                Export630 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965409)), GetType(CallI2)), CallI2)
                Export631 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965337)), GetType(CallI2D3)), CallI2D3)
                Export632 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965375)), GetType(CallI3D)), CallI3D)
                Export633 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965275)), GetType(CallI5D4)), CallI5D4)
                Export634 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965283)), GetType(CallI3DI)), CallI3DI)
                Export635 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965707)), GetType(CallI2S)), CallI2S)
                Export636 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965654)), GetType(CallI2S)), CallI2S)
                Export637 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965695)), GetType(CallI2S)), CallI2S)
                ' The CallI2SI3D4I stub pushes 60 bytes in a 32-bit process, with the string
                ' pointer third.
                Export638 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965592)), GetType(CallI2SI3D4I)), CallI2SI3D4I)
                Export639 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965602)), GetType(CallI4)), CallI4)
                Export640 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965504)), GetType(CallI2S)), CallI2S)
                Export641 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965542)), GetType(CallI2S)), CallI2S)
                Export642 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964934)), GetType(CallI4)), CallI4)
                Export643 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964985)), GetType(CallI2)), CallI2)
                Export644 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964883)), GetType(CallI4)), CallI4)
                Export645 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964921)), GetType(CallIS)), CallIS)
                Export646 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964825)), GetType(CallI2D4)), CallI2D4)
                Export647 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964850)), GetType(CallIP)), CallIP)
                Export648 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964761)), GetType(CallID2)), CallID2)
                Export649 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630964793)), GetType(CallI2)), CallI2)
                Export650 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965213)), GetType(CallI2)), CallI2)
                Export651 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965239)), GetType(CallIS)), CallIS)
                Export652 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965225)), GetType(CallI)), CallI)
                Export653 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965128)), GetType(CallI4)), CallI4)
                Export654 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965079)), GetType(CallI2)), CallI2)
                Export655 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965066)), GetType(CallIP)), CallIP)
                Export656 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965020)), GetType(CallI2)), CallI2)
                Export657 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965052)), GetType(CallI2)), CallI2)
                Export658 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966495)), GetType(CallI3)), CallI3)
                Export659 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966527)), GetType(CallID)), CallID)
                Export660 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966428)), GetType(CallID)), CallID)
                Export661 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966411)), GetType(CallI3D3)), CallI3D3)
                Export662 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966357)), GetType(CallI3D4)), CallI3D4)
                Export663 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966387)), GetType(CallI3D)), CallI3D)
                Export664 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966301)), GetType(CallI7)), CallI7)
                Export665 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966329)), GetType(CallI6D3)), CallI6D3)
                Export666 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966723)), GetType(CallI6D4)), CallI6D4)
                Export667 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966673)), GetType(CallI7D3)), CallI7D3)
                Export668 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966719)), GetType(CallI7D4)), CallI7D4)
                Export669 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966593)), GetType(CallI7D)), CallI7D)
                Export670 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966639)), GetType(CallI4S)), CallI4S)
                Export671 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966537)), GetType(CallI7D)), CallI7D)
                Export672 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966571)), GetType(CallI6D3)), CallI6D3)
                Export673 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966007)), GetType(CallI6D4)), CallI6D4)
                Export674 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965919)), GetType(CallI6D)), CallI6D)
                Export675 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965946)), GetType(CallI4D)), CallI4D)
                Export676 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965828)), GetType(CallI4D)), CallI4D)
                Export677 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965860)), GetType(CallI3D3)), CallI3D3)
                Export678 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965766)), GetType(CallI3D4)), CallI3D4)
                Export679 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630965804)), GetType(CallIS)), CallIS)
                Export680 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966214)), GetType(CallIS)), CallIS)
                Export681 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966264)), GetType(CallI2)), CallI2)
                Export682 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966163)), GetType(CallID)), CallID)
                Export683 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966204)), GetType(CallID3)), CallID3)
                Export684 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966103)), GetType(CallID4)), CallID4)
                Export685 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966134)), GetType(CallISD)), CallISD)
                Export686 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966036)), GetType(CallID4)), CallID4)
                Export687 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966064)), GetType(CallI3)), CallI3)
                Export688 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967519)), GetType(CallID)), CallID)
                Export689 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967526)), GetType(CallI2)), CallI2)
                Export690 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967429)), GetType(CallID3)), CallID3)
                Export691 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967457)), GetType(CallID4)), CallID4)
                Export692 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967369)), GetType(CallISD)), CallISD)
                Export693 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967312)), GetType(CallI2)), CallI2)
                Export694 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967306)), GetType(CallID)), CallID)
                Export695 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967340)), GetType(CallID)), CallID)
                Export696 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967745)), GetType(CallIS)), CallIS)
                Export697 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967781)), GetType(CallID)), CallID)
                Export698 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967711)), GetType(CallID)), CallID)
                Export699 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967740)), GetType(CallI2)), CallI2)
                Export700 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967635)), GetType(CallID3)), CallID3)
                Export701 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967679)), GetType(CallID4)), CallID4)
                Export702 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967559)), GetType(CallISD)), CallISD)
                Export703 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967598)), GetType(CallISD)), CallISD)
                Export704 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967031)), GetType(CallID2)), CallID2)
                Export705 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966930)), GetType(CallID)), CallID)
                Export706 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966969)), GetType(CallID)), CallID)
                Export707 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966853)), GetType(CallID)), CallID)
                Export708 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966886)), GetType(CallI2)), CallI2)
                Export709 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966788)), GetType(CallI3)), CallI3)
                Export710 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630966823)), GetType(CallISI)), CallISI)
                Export711 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967235)), GetType(CallISD3)), CallISD3)
                Export712 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967188)), GetType(CallISI)), CallISI)
                Export713 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967224)), GetType(CallISD)), CallISD)
                Export714 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967105)), GetType(CallIS2)), CallIS2)
                Export715 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967148)), GetType(CallISI2)), CallISI2)
                ' The CallIS9 stub marshals all nine strings before the export runs.
                Export716 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967053)), GetType(CallIS9)), CallIS9)
                Export717 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630967076)), GetType(CallI2)), CallI2)
                Export718 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968536)), GetType(CallID2)), CallID2)
                Export719 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968560)), GetType(CallIS2I2)), CallIS2I2)
                ' CallIAPI2 likewise passes its String as ANSI, while its IntPtr argument must
                ' already point at memory that stays valid for the whole call.
                Export720 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968478)), GetType(CallIAPI2)), CallIAPI2)
                Export721 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968486)), GetType(CallI)), CallI)
                Export722 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968391)), GetType(CallI)), CallI)
                Export723 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968442)), GetType(CallIS)), CallIS)
                Export724 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968338)), GetType(CallI)), CallI)
                Export725 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968329)), GetType(CallI2)), CallI2)
                Export726 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968790)), GetType(CallI2)), CallI2)
                ' The final binding. Once it returns, the If block ends and the constructor
                ' finishes with all 727 Export fields set.
                Export727 = DirectCast(Marshal.GetDelegateForFunctionPointer(GetProcAddress(LibraryHandle, StringTable.fpr(1630968783)), GetType(CallI2)), CallI2)
            End If
        End Sub

        ''' <summary>
        ''' Runs on the finalizer thread at a time the garbage collector chooses, including for
        ''' instances whose LoadLibrary failed. It also runs for instances whose constructor threw
        ''' part way through binding. Code reached from here cannot rely on LibraryHandle being
        ''' nonzero or on every Export field being set.
        ''' </summary>
        Protected Overrides Sub Finalize()
            ' The Try catches nothing; it only guarantees that MyBase.Finalize runs. An exception
            ' thrown by bii still leaves Finalize afterwards, and an unhandled exception on the
            ' finalizer thread ends the process.
            Try
                ' bii is called here with no arguments, while LibrarySession calls it with the
                ' session id. The order in which finalizers run is not defined, so anything
                ' reached from this call should not depend on other finalizable objects still
                ' being usable.
                bii()
            Finally
                ' The Finally guarantees the base finalizer runs even when bii throws, so an
                ' exception here never skips Object cleanup.
                MyBase.Finalize()
            End Try
        End Sub

        ''' <summary>
        ''' None of these delegates carries UnmanagedFunctionPointer, so
        ''' GetDelegateForFunctionPointer calls through them with the platform default convention,
        ''' StdCall on 32-bit Windows. Under StdCall the export removes its own arguments from the
        ''' stack. Each parameter list must therefore match the export exactly in count, order and
        ''' width; an Integer where a Double belongs does not fail cleanly but leaves the stack
        ''' unbalanced. Integer is 4 bytes and Double is 8. For this delegate a 32-bit process
        ''' pushes 4 + 3 × 8 = 28 bytes.
        ''' </summary>
        Friend Delegate Function CallID3(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double) As Integer
        ''' <summary>
        ''' Two 4-byte Integers, 8 bytes of arguments in a 32-bit process. Every delegate here
        ''' except CallNoArgs takes an Integer as its first argument.
        ''' </summary>
        Friend Delegate Function CallI2(arg0 As Integer, arg1 As Integer) As Integer
        ''' <summary>
        ''' One Integer and six Doubles: 4 + 6 × 8 = 52 bytes in a 32-bit process. Export003,
        ''' Export142 and Export593 are bound through it.
        ''' </summary>
        Friend Delegate Function CallID6(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double) As Integer
        ''' <summary>
        ''' An LPWStr argument is copied into a temporary null-terminated UTF-16 buffer for the
        ''' length of the call only. The buffer is released when the call returns, so the native
        ''' side must not keep the pointer. Because String is immutable, nothing the export writes
        ''' there comes back to the caller. Passing Nothing sends a null pointer.
        ''' </summary>
        Friend Delegate Function CallISI(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Integer) As Integer
        ''' <summary>
        ''' Two strings after the Integer: 4 + 4 + 4 = 12 bytes in a 32-bit process. The strings are
        ''' converted one at a time, so each may independently be Nothing, which sends a null
        ''' pointer, or empty, which sends a buffer holding only the terminator.
        ''' </summary>
        Friend Delegate Function CallIS2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As Integer
        ''' <summary>
        ''' Same 12-byte size as CallIS2 and CallISI, but the string is last. Export006 and
        ''' Export068 use this order.
        ''' </summary>
        Friend Delegate Function CallI2S(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As Integer
        ''' <summary>
        ''' In a 32-bit process: 4 + 4 + 3 × 4 = 20 bytes. Export010 and Export460 are bound through
        ''' it.
        ''' </summary>
        Friend Delegate Function CallISI3(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Integer, arg3 As Integer, arg4 As Integer) As Integer
        ''' <summary>
        ''' An IntPtr argument is passed as a bare address, 4 bytes in a 32-bit process and 8 in a
        ''' 64-bit one. The runtime pins or copies nothing for it, so the memory it points to must
        ''' stay valid and unmoved until the export returns.
        ''' </summary>
        Friend Delegate Function CallIPI(arg0 As Integer, arg1 As IntPtr, arg2 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 = 8 bytes in a 32-bit process. A String that contains a null character reaches
        ''' native code that reads up to the first null as cut short at that point.
        ''' </summary>
        Friend Delegate Function CallIS(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String) As Integer
        ''' <summary>
        ''' Two Doubles after the Integer: 4 + 2 × 8 = 20 bytes. NaN and infinity values pass
        ''' through unchanged, because a Double is copied bit for bit.
        ''' </summary>
        Friend Delegate Function CallID2(arg0 As Integer, arg1 As Double, arg2 As Double) As Integer
        ''' <summary>
        ''' Laid out in a 32-bit process, arg0 is at offset 0, the four Doubles fill 4 to 35, arg5
        ''' is at 36, the string pointer at 40 and arg7 at 44. That is 48 bytes in total.
        ''' </summary>
        Friend Delegate Function CallID4ISI(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg6 As String, arg7 As Integer) As Integer
        ''' <summary>
        ''' Four Doubles and then two Integers: 4 + 32 + 8 = 44 bytes. Export014 is bound through
        ''' it.
        ''' </summary>
        Friend Delegate Function CallID4I2(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Integer, arg6 As Integer) As Integer
        ''' <summary>
        ''' This has the widest mix of types after CallID2ID4S2D3I. In a 32-bit process the
        ''' arguments take 4 + 4 × 8 + 4 + 4 + 8 + 4 + 4 = 60 bytes, and the single Double after the
        ''' string and Integer must stay in that position.
        ''' </summary>
        Friend Delegate Function CallID4SIDI2(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String, arg6 As Integer, arg7 As Double, arg8 As Integer, arg9 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 + 4 = 44 bytes, the same size as CallID4I2 but with a string pointer in place
        ''' of the first trailing Integer. A call that swaps the two delegates would pass a number
        ''' where an address is expected. Export017, Export018 and Export020 use it.
        ''' </summary>
        Friend Delegate Function CallID4SI(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String, arg6 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 4 = 16 bytes in a 32-bit process. Export429 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI2SI(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer) As Integer
        ''' <summary>
        ''' The Double comes last: 4 + 4 + 4 + 4 + 8 = 24 bytes. Export437 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI2SID(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer, arg4 As Double) As Integer
        ''' <summary>
        ''' Ten Doubles lie between the string and the last Integer. In a 32-bit process that is 4 +
        ''' 4 + 10 × 8 + 4 = 92 bytes. Dropping or adding one Double shifts the final Integer by 8
        ''' bytes.
        ''' </summary>
        Friend Delegate Function CallISD10I(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Double, arg8 As Double, arg9 As Double, arg10 As Double, arg11 As Double, arg12 As Integer) As Integer
        ''' <summary>
        ''' Three Integers and a trailing string: 16 bytes. Export462, Export512 and Export536 use
        ''' it.
        ''' </summary>
        Friend Delegate Function CallI3S(arg0 As Integer, arg1 As Integer, arg2 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String) As Integer
        ''' <summary>
        ''' Two strings with three Integers between them: 4 + 4 + 12 + 4 = 24 bytes. Each string is
        ''' copied to its own buffer.
        ''' </summary>
        Friend Delegate Function CallISI3S(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Integer, arg3 As Integer, arg4 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String) As Integer
        ''' <summary>
        ''' Three Integers and a trailing address: 16 bytes in a 32-bit process, 12 bytes of
        ''' Integers plus 8 for the address in a 64-bit one.
        ''' </summary>
        Friend Delegate Function CallI3P(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As IntPtr) As Integer
        ''' <summary>
        ''' The String has no MarshalAs, so default delegate marshaling applies and it goes out as a
        ''' null-terminated ANSI copy, not as UTF-16. The IntPtr result is returned unchanged, and
        ''' reading or releasing the memory behind it is left to the caller.
        ''' </summary>
        Friend Delegate Function PtrCallIAI(arg0 As Integer, arg1 As String, arg2 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 32 + 4 + 8 + 4 = 52 bytes. Its Double comes after an Integer, so it is easy to
        ''' misread as CallID4I2 or CallID4I3. Export019 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID4IDI(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Integer, arg6 As Double, arg7 As Integer) As Integer
        ''' <summary>
        ''' The longest signature here. In a 32-bit process it takes 4 + 2 × 8 + 4 + 4 × 8 + 2 × 4 +
        ''' 3 × 8 + 4 = 92 bytes. The Integer after the first two Doubles and the two strings after
        ''' the next four must keep those exact positions.
        ''' </summary>
        Friend Delegate Function CallID2ID4S2D3I(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Integer, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg8 As String, <MarshalAs(UnmanagedType.LPWStr)> arg9 As String, arg10 As Double, arg11 As Double, arg12 As Double, arg13 As Integer) As Integer
        ''' <summary>
        ''' Four Integers and a string: 4 × 4 + 4 = 20 bytes. Export023, Export113, Export478,
        ''' Export489 and Export670 use it.
        ''' </summary>
        Friend Delegate Function CallI4S(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 4 = 16 bytes, with strings in the second and fourth positions.
        ''' </summary>
        Friend Delegate Function CallISIS(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 × 8 + 4 = 44 bytes, the string before the Doubles. Compare CallID4SI, which
        ''' has the same size with the Doubles first.
        ''' </summary>
        Friend Delegate Function CallISD4I(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Integer) As Integer
        ''' <summary>
        ''' Two Integers and four Doubles: 8 + 32 = 40 bytes. Export028, Export134 and Export547 use
        ''' it.
        ''' </summary>
        Friend Delegate Function CallI2D4(arg0 As Integer, arg1 As Integer, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double) As Integer
        ''' <summary>
        ''' Both IntPtr arguments are raw addresses that must stay valid for the call. Nothing here
        ''' allocates, pins or frees them.
        ''' </summary>
        Friend Delegate Function CallIP2I(arg0 As Integer, arg1 As IntPtr, arg2 As IntPtr, arg3 As Integer) As Integer
        ''' <summary>
        ''' 8 + 24 = 32 bytes. Export508, Export546 and Export549 are bound through it.
        ''' </summary>
        Friend Delegate Function CallI2D3(arg0 As Integer, arg1 As Integer, arg2 As Double, arg3 As Double, arg4 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 8 + 4 + 8 + 8 = 36 bytes, with one Integer between the first Double and the last
        ''' two.
        ''' </summary>
        Friend Delegate Function CallI2DID2(arg0 As Integer, arg1 As Integer, arg2 As Double, arg3 As Integer, arg4 As Double, arg5 As Double) As Integer
        ''' <summary>
        ''' Three Integers and eight Doubles: 12 + 64 = 76 bytes. It is bound to Export511.
        ''' </summary>
        Friend Delegate Function CallI3D8(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Double, arg8 As Double, arg9 As Double, arg10 As Double) As Integer
        ''' <summary>
        ''' 12 + 8 = 20 bytes. Export534, Export613 and Export616 use it.
        ''' </summary>
        Friend Delegate Function CallI3D(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 8 = 16 bytes: an Integer, a string pointer, then a Double.
        ''' </summary>
        Friend Delegate Function CallISD(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 8 = 20 bytes. Export548, Export551 and Export561 use it.
        ''' </summary>
        Friend Delegate Function CallI2SD(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Double) As Integer
        ''' <summary>
        ''' Seven Integers: 28 bytes. Because every position is Integer, a call with two arguments
        ''' swapped compiles and runs.
        ''' </summary>
        Friend Delegate Function CallI7(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 4 = 16 bytes. Export033 and Export484 are bound through it.
        ''' </summary>
        Friend Delegate Function CallIS2I(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer) As Integer
        ''' <summary>
        ''' Its single 4-byte argument is the shared leading Integer. VB's Integer is always 32
        ''' bits, even in a 64-bit process, so this shape never widens.
        ''' </summary>
        Friend Delegate Function CallI(arg0 As Integer) As Integer
        ''' <summary>
        ''' 4 + 8 = 12 bytes, the same size as CallI3, yet the second argument travels as an IEEE
        ''' double rather than an integer.
        ''' </summary>
        Friend Delegate Function CallID(arg0 As Integer, arg1 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 8 = 20 bytes. Export049, Export168 and Export719 use it.
        ''' </summary>
        Friend Delegate Function CallIS2I2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer, arg4 As Integer) As Integer
        ''' <summary>
        ''' Three Integers, 12 bytes. It is one of the most often used shapes here.
        ''' </summary>
        Friend Delegate Function CallI3(arg0 As Integer, arg1 As Integer, arg2 As Integer) As Integer
        ''' <summary>
        ''' Four Integers, 16 bytes.
        ''' </summary>
        Friend Delegate Function CallI4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer) As Integer
        ''' <summary>
        ''' An IntPtr return is pointer-sized: 8 bytes in a 64-bit process. Declaring it as Integer
        ''' would cut off the upper half there. The runtime neither copies nor frees what it points
        ''' to.
        ''' </summary>
        Friend Delegate Function PtrCallI2(arg0 As Integer, arg1 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 4 + 8 = 16 bytes. Export582 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI2D(arg0 As Integer, arg1 As Integer, arg2 As Double) As Integer
        ''' <summary>
        ''' One Integer and eight Doubles: 4 + 64 = 68 bytes. Export594 uses it.
        ''' </summary>
        Friend Delegate Function CallID8(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Double, arg8 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 = 12 bytes in a 32-bit process. The address is the last argument.
        ''' </summary>
        Friend Delegate Function CallI2P(arg0 As Integer, arg1 As Integer, arg2 As IntPtr) As Integer
        ''' <summary>
        ''' 12 + 8 + 4 = 24 bytes, with the Double between the Integers.
        ''' </summary>
        Friend Delegate Function CallI3DI(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Double, arg4 As Integer) As Integer
        ''' <summary>
        ''' Five Integers and four Doubles: 20 + 32 = 52 bytes.
        ''' </summary>
        Friend Delegate Function CallI5D4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Double, arg6 As Double, arg7 As Double, arg8 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 12 + 32 + 4 = 60 bytes in a 32-bit process.
        ''' </summary>
        Friend Delegate Function CallI2SI3D4I(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Double, arg7 As Double, arg8 As Double, arg9 As Double, arg10 As Integer) As Integer
        ''' <summary>
        ''' 12 + 24 = 36 bytes. Export661 and Export677 are bound through it.
        ''' </summary>
        Friend Delegate Function CallI3D3(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Double, arg4 As Double, arg5 As Double) As Integer
        ''' <summary>
        ''' The only delegate without the leading Integer. It is used solely by Export070, whose
        ''' result becomes LibrarySession.sessionId.
        ''' </summary>
        Friend Delegate Function CallNoArgs() As Integer
        ''' <summary>
        ''' 16 + 32 = 48 bytes. Export077, Export115, Export432, Export533 and Export624 use it.
        ''' </summary>
        Friend Delegate Function CallI4D4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Double) As Integer
        ''' <summary>
        ''' One Double more than CallI4D4: 16 + 40 = 56 bytes.
        ''' </summary>
        Friend Delegate Function CallI4D5(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Double, arg8 As Double) As Integer
        ''' <summary>
        ''' Three Integers, 12 bytes, returning an address. Export084, Export085 and Export203 are
        ''' bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallI3(arg0 As Integer, arg1 As Integer, arg2 As Integer) As IntPtr
        ''' <summary>
        ''' Four Integers, 16 bytes, returning an address.
        ''' </summary>
        Friend Delegate Function PtrCallI4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer) As IntPtr
        ''' <summary>
        ''' Same shape as PtrCallI4 but a distinct type, and fields of one cannot hold the other.
        ''' The same applies to PtrCallI2Variant2, PtrCallI3Variant2, PtrCallI3Variant3,
        ''' PtrCallI5Variant2, PtrCallIVariant2 and PtrCallISVariant2 against their plain
        ''' counterparts.
        ''' </summary>
        Friend Delegate Function PtrCallI4Variant2(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer) As IntPtr
        ''' <summary>
        ''' A Double result comes back in a floating-point register, not the integer register used
        ''' for Integer and IntPtr results. An export that returns a double must therefore be bound
        ''' through one of the Dbl delegates, or the value read is unrelated.
        ''' </summary>
        Friend Delegate Function DblCallI5(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer) As Double
        ''' <summary>
        ''' 12 + 32 = 44 bytes. Export662 and Export678 use it.
        ''' </summary>
        Friend Delegate Function CallI3D4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double) As Integer
        ''' <summary>
        ''' Six Integers and three Doubles: 24 + 24 = 48 bytes.
        ''' </summary>
        Friend Delegate Function CallI6D3(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Double, arg7 As Double, arg8 As Double) As Integer
        ''' <summary>
        ''' 24 + 32 = 56 bytes. Export666 and Export673 use it.
        ''' </summary>
        Friend Delegate Function CallI6D4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Double, arg7 As Double, arg8 As Double, arg9 As Double) As Integer
        ''' <summary>
        ''' 28 + 32 = 60 bytes. Export668 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI7D4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Integer, arg7 As Double, arg8 As Double, arg9 As Double, arg10 As Double) As Integer
        ''' <summary>
        ''' 28 + 24 = 52 bytes. Export667 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI7D3(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Integer, arg7 As Double, arg8 As Double, arg9 As Double) As Integer
        ''' <summary>
        ''' 28 + 8 = 36 bytes. Export669 and Export671 use it.
        ''' </summary>
        Friend Delegate Function CallI7D(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Integer, arg7 As Double) As Integer
        ''' <summary>
        ''' 24 + 8 = 32 bytes. Export674 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI6D(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Double) As Integer
        ''' <summary>
        ''' Five Integers, 20 bytes, the same list as DblCallI5 but returning Integer.
        ''' </summary>
        Friend Delegate Function CallI5(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 = 12 bytes, returning an address. The string copy is released before the
        ''' caller sees the result.
        ''' </summary>
        Friend Delegate Function PtrCallI2S(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As IntPtr
        ''' <summary>
        ''' Same shape as PtrCallI3, but a separate type used by Export092 and Export094.
        ''' </summary>
        Friend Delegate Function PtrCallI3Variant2(arg0 As Integer, arg1 As Integer, arg2 As Integer) As IntPtr
        ''' <summary>
        ''' 16 + 4 = 20 bytes in a 32-bit process. Export108 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI4P(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As IntPtr) As Integer
        ''' <summary>
        ''' Three Integers, 12 bytes, returning Double. Export096, Export098 and Export205 use it.
        ''' </summary>
        Friend Delegate Function DblCallI3(arg0 As Integer, arg1 As Integer, arg2 As Integer) As Double
        ''' <summary>
        ''' 20 + 4 = 24 bytes, with the string last. Export109 and Export476 use it.
        ''' </summary>
        Friend Delegate Function CallI5S(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String) As Integer
        ''' <summary>
        ''' Five Integers, 20 bytes, returning an address.
        ''' </summary>
        Friend Delegate Function PtrCallI5(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer) As IntPtr
        ''' <summary>
        ''' 16 + 8 = 24 bytes. Export675 and Export676 are bound through it.
        ''' </summary>
        Friend Delegate Function CallI4D(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Double) As Integer
        ''' <summary>
        ''' 4 + 4 + 24 = 32 bytes. Export711 is bound through it.
        ''' </summary>
        Friend Delegate Function CallISD3(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Double, arg3 As Double, arg4 As Double) As Integer
        ''' <summary>
        ''' Nine strings, each copied to its own temporary UTF-16 buffer for the call. In a 32-bit
        ''' process the arguments take 4 + 9 × 4 = 40 bytes of pointers and Integer.
        ''' </summary>
        Friend Delegate Function CallIS9(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String, <MarshalAs(UnmanagedType.LPWStr)> arg6 As String, <MarshalAs(UnmanagedType.LPWStr)> arg7 As String, <MarshalAs(UnmanagedType.LPWStr)> arg8 As String, <MarshalAs(UnmanagedType.LPWStr)> arg9 As String) As Integer
        ''' <summary>
        ''' The first String is marshaled as ANSI by default, unlike the LPWStr strings in the
        ''' neighbouring delegates. The IntPtr between it and the two Integers is passed unchanged.
        ''' </summary>
        Friend Delegate Function CallIAPI2(arg0 As Integer, arg1 As String, arg2 As IntPtr, arg3 As Integer, arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 + 4 = 16 bytes. Export114, Export198 and Export199 use it.
        ''' </summary>
        Friend Delegate Function CallI2S2(arg0 As Integer, arg1 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String) As Integer
        ''' <summary>
        ''' 12 + 16 = 28 bytes. Export116 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI3D2(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Double, arg4 As Double) As Integer
        ''' <summary>
        ''' 4 + 32 = 36 bytes. Export117, Export141 and Export143 use it.
        ''' </summary>
        Friend Delegate Function CallID4(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double) As Integer
        ''' <summary>
        ''' 4 + 40 + 8 = 52 bytes. Export131 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID5I2(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Integer, arg7 As Integer) As Integer
        ''' <summary>
        ''' Three strings, 16 bytes in a 32-bit process. Export121, Export164 and Export421 use it.
        ''' </summary>
        Friend Delegate Function CallIS3(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 + 8 = 48 bytes. Export132 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID4SI2(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String, arg6 As Integer, arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 = 40 bytes. Export133 and Export137 use it.
        ''' </summary>
        Friend Delegate Function CallID4I(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Integer) As Integer
        ''' <summary>
        ''' 4 + 24 + 4 = 32 bytes. Export135 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID3I(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 24 + 4 + 12 = 44 bytes. Export136 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID3SI3(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String, arg5 As Integer, arg6 As Integer, arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 48 + 8 = 60 bytes.
        ''' </summary>
        Friend Delegate Function CallID6I2(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double, arg7 As Integer, arg8 As Integer) As Integer
        ''' <summary>
        ''' 4 + 32 + 4 = 40 bytes, returning an address.
        ''' </summary>
        Friend Delegate Function PtrCallID4S(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String) As IntPtr
        ''' <summary>
        ''' 4 + 24 + 4 = 32 bytes. Export139, Export153, Export157 and Export162 use it.
        ''' </summary>
        Friend Delegate Function CallID3S(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String) As Integer
        ''' <summary>
        ''' 4 + 16 + 8 = 28 bytes, with two strings after the Doubles.
        ''' </summary>
        Friend Delegate Function CallID2S2(arg0 As Integer, arg1 As Double, arg2 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String) As Integer
        ''' <summary>
        ''' 4 + 16 + 4 + 4 = 28 bytes, the same size as CallID2S2 but with an Integer in place of
        ''' the second string.
        ''' </summary>
        Friend Delegate Function CallID2SI(arg0 As Integer, arg1 As Double, arg2 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String, arg4 As Integer) As Integer
        ''' <summary>
        ''' 4 + 40 + 4 = 48 bytes. Export149 and Export155 use it.
        ''' </summary>
        Friend Delegate Function CallID5I(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Integer) As Integer
        ''' <summary>
        ''' 8 + 40 = 48 bytes. Export150 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI2D5(arg0 As Integer, arg1 As Integer, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, arg6 As Double) As Integer
        ''' <summary>
        ''' 4 + 40 = 44 bytes. Export151 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID5(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double) As Integer
        ''' <summary>
        ''' 4 + 40 + 4 + 4 = 52 bytes. Export154 and Export186 use it.
        ''' </summary>
        Friend Delegate Function CallID5SI(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg6 As String, arg7 As Integer) As Integer
        ''' <summary>
        ''' 4 + 24 + 8 = 36 bytes. Export152 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID3S2(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String, <MarshalAs(UnmanagedType.LPWStr)> arg5 As String) As Integer
        ''' <summary>
        ''' 8 + 24 + 8 = 40 bytes, returning Double.
        ''' </summary>
        Friend Delegate Function DblCallI2D3I2(arg0 As Integer, arg1 As Integer, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Integer, arg6 As Integer) As Double
        ''' <summary>
        ''' 4 + 16 + 4 = 24 bytes. Export159 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID2S(arg0 As Integer, arg1 As Double, arg2 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String) As Integer
        ''' <summary>
        ''' Nine Integers, 36 bytes of arguments in a 32-bit process.
        ''' </summary>
        Friend Delegate Function CallI9(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer, arg6 As Integer, arg7 As Integer, arg8 As Integer) As Integer
        ''' <summary>
        ''' 4 + 16 + 8 = 28 bytes. Export169 is bound through it.
        ''' </summary>
        Friend Delegate Function CallIS4I2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String, arg5 As Integer, arg6 As Integer) As Integer
        ''' <summary>
        ''' 4 + 8 + 4 = 16 bytes, returning an address. Export175 is bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallIS2I(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 16 = 20 bytes of Integer and string pointers.
        ''' </summary>
        Friend Delegate Function CallIS4(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String, <MarshalAs(UnmanagedType.LPWStr)> arg4 As String) As Integer
        ''' <summary>
        ''' 4 + 8 + 8 = 20 bytes, returning an address. Export176 is bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallIS2I2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer, arg4 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 4 + 4 = 12 bytes, returning an address. Export181 is bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallISI(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 32 + 12 = 48 bytes. Export185 is bound through it.
        ''' </summary>
        Friend Delegate Function CallID4I3(arg0 As Integer, arg1 As Double, arg2 As Double, arg3 As Double, arg4 As Double, arg5 As Integer, arg6 As Integer, arg7 As Integer) As Integer
        ''' <summary>
        ''' One Integer, 4 bytes, returning an address. Export190, Export192 and Export193 use it.
        ''' </summary>
        Friend Delegate Function PtrCallI(arg0 As Integer) As IntPtr
        ''' <summary>
        ''' Two Integers, 8 bytes, returning an address. It is a separate type from PtrCallI2 and is
        ''' used by Export201, Export202 and Export215.
        ''' </summary>
        Friend Delegate Function PtrCallI2Variant2(arg0 As Integer, arg1 As Integer) As IntPtr
        ''' <summary>
        ''' Four Integers, 16 bytes, returning Double. Export209 and Export292 use it.
        ''' </summary>
        Friend Delegate Function DblCallI4(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer) As Double
        ''' <summary>
        ''' Three Integers, 12 bytes, returning an address. Export216 is bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallI3Variant3(arg0 As Integer, arg1 As Integer, arg2 As Integer) As IntPtr
        ''' <summary>
        ''' The Double sits between the leading Integer and the string. Returning Double, it must
        ''' bind only to exports that return a floating-point value.
        ''' </summary>
        Friend Delegate Function DblCallIDSI(arg0 As Integer, arg1 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, arg3 As Integer) As Double
        ''' <summary>
        ''' 4 + 4 = 8 bytes, returning an address. Export217 and Export219 use it.
        ''' </summary>
        Friend Delegate Function PtrCallIS(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String) As IntPtr
        ''' <summary>
        ''' PtrCallI's shape as a distinct type, used by Export218, Export344, Export491 and
        ''' Export495.
        ''' </summary>
        Friend Delegate Function PtrCallIVariant2(arg0 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 4 + 4 = 12 bytes, returning an address.
        ''' </summary>
        Friend Delegate Function PtrCallIS2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As IntPtr
        ''' <summary>
        ''' Two Integers, 8 bytes, returning Double.
        ''' </summary>
        Friend Delegate Function DblCallI2(arg0 As Integer, arg1 As Integer) As Double
        ''' <summary>
        ''' 4 + 8 + 4 = 16 bytes, returning Double. Export286, Export288 and Export385 use it.
        ''' </summary>
        Friend Delegate Function DblCallIDS(arg0 As Integer, arg1 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As Double
        ''' <summary>
        ''' 4 + 4 = 8 bytes in a 32-bit process. Export296, Export463 and Export528 use it.
        ''' </summary>
        Friend Delegate Function CallIP(arg0 As Integer, arg1 As IntPtr) As Integer
        ''' <summary>
        ''' 4 + 8 + 4 = 16 bytes, returning Integer.
        ''' </summary>
        Friend Delegate Function CallIDS(arg0 As Integer, arg1 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As Integer
        ''' <summary>
        ''' PtrCallIS's shape as a distinct type. Export358 is bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallISVariant2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String) As IntPtr
        ''' <summary>
        ''' One Integer, 4 bytes, returning Double. Export361 and Export371 use it.
        ''' </summary>
        Friend Delegate Function DblCallI(arg0 As Integer) As Double
        ''' <summary>
        ''' Five Integers, 20 bytes, returning an address. Export366 is bound through it.
        ''' </summary>
        Friend Delegate Function PtrCallI5Variant2(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer) As IntPtr
        ''' <summary>
        ''' 4 + 4 = 8 bytes, returning Double. Export376 is bound through it.
        ''' </summary>
        Friend Delegate Function DblCallIS(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String) As Double
        ''' <summary>
        ''' 4 + 8 + 4 + 4 = 20 bytes, returning an address.
        ''' </summary>
        Friend Delegate Function PtrCallIDS2(arg0 As Integer, arg1 As Double, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String, <MarshalAs(UnmanagedType.LPWStr)> arg3 As String) As IntPtr
        ''' <summary>
        ''' 4 + 8 + 4 = 16 bytes.
        ''' </summary>
        Friend Delegate Function CallIDI(arg0 As Integer, arg1 As Double, arg2 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 8 = 16 bytes. Export404 and Export715 use it.
        ''' </summary>
        Friend Delegate Function CallISI2(arg0 As Integer, <MarshalAs(UnmanagedType.LPWStr)> arg1 As String, arg2 As Integer, arg3 As Integer) As Integer
        ''' <summary>
        ''' 4 + 4 + 4 = 12 bytes in a 32-bit process. The address and the string copy are
        ''' independent of each other.
        ''' </summary>
        Friend Delegate Function CallIPS(arg0 As Integer, arg1 As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> arg2 As String) As Integer
        ''' <summary>
        ''' Six Integers, 24 bytes. Export422 is bound through it.
        ''' </summary>
        Friend Delegate Function CallI6(arg0 As Integer, arg1 As Integer, arg2 As Integer, arg3 As Integer, arg4 As Integer, arg5 As Integer) As Integer
    End Class

    ''' <summary>
    ''' Opens the library, starts one engine session, and hands that session to bii. A failed load
    ''' is not raised as an exception: the instance is still built, with functions = Nothing and
    ''' sessionId = 0. Any member that uses them has to check for that first.
    ''' </summary>
    Public NotInheritable Class LibrarySession
        ''' <summary>
        ''' Nothing whenever LoadLibrary failed. Otherwise it holds the only reference to the
        ''' bindings, so the module stays loaded at least as long as this session is reachable.
        ''' </summary>
        Private functions As ExternalFunctions = Nothing
        ''' <summary>
        ''' Stays 0 when the library did not load. Otherwise it holds exactly the value Export070
        ''' returned.
        ''' </summary>
        Private sessionId As Integer = 0

        ''' <summary>
        ''' Builds the bindings, then starts a session only when the load succeeded. Suppose every
        ''' name resolves and Export070 returns 5. Then sessionId becomes 5 and bii(5) runs. When
        ''' the load fails instead, sessionId stays 0, bii is not called from here, and functions
        ''' ends up as Nothing. A missing export throws out of this constructor before sessionId or
        ''' bii are touched.
        ''' </summary>
        Public Sub New(libraryPath As String)
            ' Can throw when an export is missing. In that case no LibrarySession is built at all,
            ' unlike the failed-load case, which completes silently.
            functions = New ExternalFunctions(libraryPath)
            ' Only a nonzero handle guarantees the Export fields were bound. Export070 cannot be
            ' called otherwise.
            If functions.LibraryHandle <> IntPtr.Zero Then
                ' Must come before bii, because bii receives the value obtained here.
                sessionId = functions.Export070.Invoke()
                ' The order is fixed: the id passed to bii exists only after Export070 has
                ' returned.
                functions.bii(sessionId)
            Else
                ' Dropping the reference does not stop that ExternalFunctions instance from being
                ' finalized later. Its Finalize still calls bii() while LibraryHandle is
                ' IntPtr.Zero.
                functions = Nothing
            End If
        End Sub
    End Class

End Class
