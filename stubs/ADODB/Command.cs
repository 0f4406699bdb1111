// Stand-in for ADODB.Command, Parameters and Parameter: SQL with positional "?" placeholders whose
// values are appended in order; run on its own or used as a Recordset source.
using System.Collections.Generic;

namespace ADODB
{
    public class Command
    {
        public Connection ActiveConnection { get; set; }

        public string CommandText { get; set; }

        public Parameters Parameters { get; } = new Parameters();

        public Parameter CreateParameter(string Name, DataTypeEnum Type, ParameterDirectionEnum Direction, int Size, object Value) => new Parameter(Value);

        public void Execute() => ActiveConnection.Run(CommandText, Parameters.Values);
    }

    public class Parameters
    {
        internal readonly List<object> Values = new List<object>();

        public void Append(Parameter Object) => Values.Add(Object.Value);
    }

    public class Parameter
    {
        internal readonly object Value;

        internal Parameter(object value) { Value = value; }
    }
}
