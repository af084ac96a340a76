''' <summary>
''' Holds a fixed list of short humorous phrases in one shared array, with no logic of its own.
''' </summary>
Friend Module Phrases

    ''' <summary>
    ''' Eighteen entries, indexed 0 to 17. The array is public and its elements can be changed at
    ''' run time. The braces in the sports-team entry are plain text, so that entry would throw if
    ''' passed to String.Format as a format string.
    ''' </summary>
    Public phrasearray As String() = {
      "How are you today?",
"Why did you click here?",
"Que Paso?",
"What's for dinner?",
"Huh?",
"Let me out of this screen!",
"1+1=3....SYSTEM ERROR",
"Are you getting tired yet?",
"How about them {insert sports team here}?",
"I'd love to go to the moon!",
"Today is a good day.",
"Do you always click random things?",
"PORKCHOP SANDWICHES!",
"Read the manual...HA!",
"Time slowly wastes away",
"You are standing at the end of a road before a small brick building.",
"Time is an illusion. Lunchtime, doubly so.",
"When your only tool is a hammer, all problems start looking like nails."
        }

End Module
