// Stand-in for MSScriptControl.ScriptControl, the COM VBScript engine (msscript.ocx), which can't be had here.
// A script engine is not rebuilt: this keeps the objects and code it is given and runs nothing.
// Members are those CalneLix's RunScript calls.
using System.Collections.Generic;

namespace MSScriptControl
{
    public class ScriptControl
    {
        public string Language { get; set; }
        public int Timeout { get; set; }
        public Dictionary<string, object> Objects { get; } = new Dictionary<string, object>();
        public List<string> Code { get; } = new List<string>();

        public void AddObject(string Name, object Object, bool AddMembers = false) { Objects[Name] = Object; }

        public void AddCode(string Code) { this.Code.Add(Code); }

        // Runs nothing; a real engine would call the named procedure of the added code.
        public object Run(string ProcedureName, params object[] Parameters) { return null; }

        public void Reset() { Objects.Clear(); Code.Clear(); }
    }
}
