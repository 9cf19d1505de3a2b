''' <summary>
''' Callback shape for any parameterless Sub, usable only inside this assembly.
''' </summary>
Friend Delegate Sub MyDelegate()
