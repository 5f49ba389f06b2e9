// Stand-in for DevExpress XPO's criteria language (DevExpress.Data.Filtering), written from the
// callers in this repository: criteria trees (BinaryOperator, GroupOperator, operands) are
// evaluated on objects in memory; criteria strings are handed on to NCalc
// after a minimal translation of the [Prop] = ? / 'text' / #date# syntax.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace DevExpress.Data.Filtering
{
    /// <summary>Resolves a property path ("A" or "A.B") on the evaluated object.</summary>
    public delegate object CriteriaPropertyResolver(string propertyPath);

    public abstract partial class CriteriaOperator
    {
        internal abstract object Eval(CriteriaPropertyResolver resolve);

        public static CriteriaOperator And(params CriteriaOperator[] operands) => Group(GroupOperatorType.And, operands);

        static CriteriaOperator Group(GroupOperatorType t, IEnumerable<CriteriaOperator> operands)
        {
            var ops = (operands ?? Enumerable.Empty<CriteriaOperator>()).Where(o => !ReferenceEquals(o, null)).ToList();
            if (ops.Count == 0) return null;
            if (ops.Count == 1) return ops[0];
            return new GroupOperator(t, ops);
        }

        /// <summary>
        /// Unlike DevExpress, whose Parse builds a BinaryOperator/GroupOperator tree and throws
        /// CriteriaParserException on bad syntax at once, this stub keeps the text in an internal
        /// ParsedCriteria; apart from unterminated literals and missing ? values, syntax errors
        /// surface only when the criteria is evaluated.
        /// </summary>
        public static CriteriaOperator Parse(string criteria, params object[] parameters)
        {
            if (string.IsNullOrWhiteSpace(criteria)) return null;
            return new ParsedCriteria(criteria, parameters ?? new object[0]);
        }

        /// <summary>True when the object fits the criteria (Nothing criteria fit every object).</summary>
        public static bool Fit(CriteriaOperator criteria, CriteriaPropertyResolver resolve)
            => ReferenceEquals(criteria, null) || CriteriaHelper.IsTrue(criteria.Eval(resolve));

        internal static string Quote(object v)
        {
            switch (v)
            {
                case null: return "null";
                case string s: return "'" + s.Replace("'", "''") + "'";
                case bool b: return b ? "True" : "False";
                case DateTime d: return "#" + d.ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture).TrimEnd('.') + "#";
                case Guid g: return "{" + g.ToString() + "}";
                case Enum e: return Convert.ToInt64(e, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture);
                case IFormattable f: return f.ToString(null, CultureInfo.InvariantCulture);
                default: return "'" + v.ToString().Replace("'", "''") + "'";
            }
        }
    }

    public class OperandProperty : CriteriaOperator
    {
        public OperandProperty(string propertyName) { PropertyName = propertyName; }
        public string PropertyName { get; set; }
        internal override object Eval(CriteriaPropertyResolver resolve) => resolve(PropertyName);
        public override string ToString() => "[" + PropertyName + "]";
    }

    public class OperandValue : CriteriaOperator
    {
        public OperandValue(object value) { Value = value; }
        public virtual object Value { get; set; }
        internal override object Eval(CriteriaPropertyResolver resolve) => Value;
        public override string ToString() => Quote(Value);
    }

    public class OperandParameter : OperandValue
    {
        public OperandParameter(string parameterName, object value) : base(value) { ParameterName = parameterName; }
        public string ParameterName { get; set; }
        public override string ToString() => "?" + ParameterName;
    }

    /// <summary>
    /// DevExpress's BinaryOperatorType also has arithmetic and bitwise members such as Plus, Minus,
    /// Multiply, Divide, Modulo and BitwiseAnd; this stub has only the six comparisons.
    /// </summary>
    public enum BinaryOperatorType
    {
        Equal, NotEqual, Greater, Less, LessOrEqual, GreaterOrEqual
    }

    public class BinaryOperator : CriteriaOperator
    {
        public BinaryOperator(CriteriaOperator leftOperand, CriteriaOperator rightOperand, BinaryOperatorType type)
        { LeftOperand = leftOperand; RightOperand = rightOperand; OperatorType = type; }
        public BinaryOperator(string propertyName, object value, BinaryOperatorType type)
            : this(new OperandProperty(propertyName), value as CriteriaOperator ?? new OperandValue(value), type) { }
        public BinaryOperator(string propertyName, object value) : this(propertyName, value, BinaryOperatorType.Equal) { }

        public CriteriaOperator LeftOperand { get; set; }
        public CriteriaOperator RightOperand { get; set; }
        public BinaryOperatorType OperatorType { get; set; }

        internal override object Eval(CriteriaPropertyResolver resolve)
        {
            object l = LeftOperand?.Eval(resolve), r = RightOperand?.Eval(resolve);
            switch (OperatorType)
            {
                case BinaryOperatorType.Equal: return CriteriaHelper.AreEqual(l, r);
                case BinaryOperatorType.NotEqual: return !CriteriaHelper.AreEqual(l, r);
                case BinaryOperatorType.Greater: return CriteriaHelper.Compare(l, r) is int g && g > 0;
                case BinaryOperatorType.GreaterOrEqual: return CriteriaHelper.Compare(l, r) is int ge && ge >= 0;
                case BinaryOperatorType.Less: return CriteriaHelper.Compare(l, r) is int s && s < 0;
                default: return CriteriaHelper.Compare(l, r) is int se && se <= 0;
            }
        }

        static readonly Dictionary<BinaryOperatorType, string> Signs = new Dictionary<BinaryOperatorType, string>
        {
            { BinaryOperatorType.Equal, "=" }, { BinaryOperatorType.NotEqual, "<>" }, { BinaryOperatorType.Greater, ">" },
            { BinaryOperatorType.Less, "<" }, { BinaryOperatorType.LessOrEqual, "<=" }, { BinaryOperatorType.GreaterOrEqual, ">=" },
        };

        public override string ToString()
        {
            bool rightNull = RightOperand is OperandValue v && !(v is OperandParameter) && v.Value == null;
            if (rightNull && OperatorType == BinaryOperatorType.Equal) return LeftOperand + " Is Null";
            if (rightNull && OperatorType == BinaryOperatorType.NotEqual) return "Not " + LeftOperand + " Is Null";
            return LeftOperand + " " + Signs[OperatorType] + " " + RightOperand;
        }
    }

    public enum GroupOperatorType { And, Or }

    public class GroupOperator : CriteriaOperator
    {
        public GroupOperator(GroupOperatorType type, IEnumerable<CriteriaOperator> operands)
        {
            OperatorType = type;
            if (operands != null) Operands.AddRange(operands.Where(o => !ReferenceEquals(o, null)));
        }
        public GroupOperatorType OperatorType { get; set; }
        public CriteriaOperatorCollection Operands { get; } = new CriteriaOperatorCollection();

        internal override object Eval(CriteriaPropertyResolver resolve)
        {
            if (OperatorType == GroupOperatorType.And)
                return Operands.All(o => CriteriaHelper.IsTrue(o.Eval(resolve)));
            return Operands.Any(o => CriteriaHelper.IsTrue(o.Eval(resolve)));
        }

        public override string ToString()
            => string.Join(OperatorType == GroupOperatorType.And ? " And " : " Or ", Operands.Select(o => "(" + o + ")"));
    }

    public class CriteriaOperatorCollection : List<CriteriaOperator> { }

    /// <summary>A criteria string, evaluated through NCalc.</summary>
    internal sealed class ParsedCriteria : CriteriaOperator
    {
        readonly string text;
        readonly NCalcBridge bridge;
        public ParsedCriteria(string text, object[] positional) { this.text = text; bridge = new NCalcBridge(text, positional); }
        internal override object Eval(CriteriaPropertyResolver resolve) => bridge.Evaluate(resolve);
        public override string ToString() => text;
    }

    /// <summary>
    /// Translates a criteria/expression string to NCalc's syntax: literals ('text', #date#, {guid},
    /// ?) become parameters, Is [Not] Null becomes IsNull(...). Comparisons are redirected to the
    /// same comparison rules the criteria trees use.
    /// </summary>
    internal sealed class NCalcBridge
    {
        readonly string translated;
        readonly Dictionary<string, object> literals = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        public NCalcBridge(string text, object[] positional)
        {
            var sb = new StringBuilder();
            int pos = 0;
            for (int i = 0; i < text.Length; i++)
            {
                char c = text[i];
                if (c == '\'')
                {
                    var s = new StringBuilder();
                    i++;
                    while (i < text.Length)
                    {
                        if (text[i] == '\'') { if (i + 1 < text.Length && text[i + 1] == '\'') { s.Append('\''); i += 2; continue; } break; }
                        s.Append(text[i]); i++;
                    }
                    sb.Append(AddLiteral(s.ToString()));
                }
                else if (c == '#')
                {
                    int end = text.IndexOf('#', i + 1);
                    if (end < 0) throw new CriteriaParserException("Unterminated date literal: " + text);
                    sb.Append(AddLiteral(DateTime.Parse(text.Substring(i + 1, end - i - 1), CultureInfo.InvariantCulture)));
                    i = end;
                }
                else if (c == '{')
                {
                    int end = text.IndexOf('}', i + 1);
                    if (end < 0) throw new CriteriaParserException("Unterminated guid literal: " + text);
                    sb.Append(AddLiteral(Guid.Parse(text.Substring(i + 1, end - i - 1))));
                    i = end;
                }
                else if (c == '?')
                {
                    int j = i + 1;
                    while (j < text.Length && (char.IsLetterOrDigit(text[j]) || text[j] == '_')) j++;
                    if (positional == null || pos >= positional.Length) throw new CriteriaParserException("Missing value for parameter " + pos + " in: " + text);
                    var v = positional[pos++];
                    sb.Append(AddLiteral(v is OperandValue ov ? ov.Value : v));
                    i = j - 1;
                }
                else if (c == '[')
                {
                    int end = text.IndexOf(']', i + 1);
                    if (end < 0) throw new CriteriaParserException("Unterminated property name: " + text);
                    sb.Append(text, i, end - i + 1);
                    i = end;
                }
                else sb.Append(c);
            }
            var t = sb.ToString();
            // Only literals, ? parameters and Is [Not] Null are rewritten; DevExpress operators
            // such as In, Between and Like reach NCalc unchanged.
            t = Regex.Replace(t, @"(\[[^\]]*\]|\w+)\s+is\s+not\s+null\b", "(not IsNull($1))", RegexOptions.IgnoreCase);
            t = Regex.Replace(t, @"(\[[^\]]*\]|\w+)\s+is\s+null\b", "IsNull($1)", RegexOptions.IgnoreCase);
            translated = t;
        }

        string AddLiteral(object value)
        {
            var name = "__lit" + literals.Count;
            literals[name] = value;
            return "[" + name + "]";
        }

        NCalc.Expression Create(CriteriaPropertyResolver resolve)
        {
            var e = new NCalc.Expression(translated, CultureInfo.InvariantCulture);
            e.EvaluateParameter += (name, args) =>
            {
                if (literals.TryGetValue(name, out var v)) args.Result = v;
                else if (string.Equals(name, "null", StringComparison.OrdinalIgnoreCase)) args.Result = null;
                else args.Result = resolve(name);
            };
            e.EvaluateBinary += args =>
            {
                switch (args.BinaryExpression.Type)
                {
                    case NCalc.BinaryExpressionType.Equal: args.Result = CriteriaHelper.AreEqual(args.LeftValue(), args.RightValue()); break;
                    case NCalc.BinaryExpressionType.NotEqual: args.Result = !CriteriaHelper.AreEqual(args.LeftValue(), args.RightValue()); break;
                    case NCalc.BinaryExpressionType.Greater: args.Result = CriteriaHelper.Compare(args.LeftValue(), args.RightValue()) is int g && g > 0; break;
                    case NCalc.BinaryExpressionType.GreaterOrEqual: args.Result = CriteriaHelper.Compare(args.LeftValue(), args.RightValue()) is int ge && ge >= 0; break;
                    case NCalc.BinaryExpressionType.Lesser: args.Result = CriteriaHelper.Compare(args.LeftValue(), args.RightValue()) is int l && l < 0; break;
                    case NCalc.BinaryExpressionType.LesserOrEqual: args.Result = CriteriaHelper.Compare(args.LeftValue(), args.RightValue()) is int le && le <= 0; break;
                }
            };
            e.EvaluateFunction += (name, args) =>
            {
                var p = args.Parameters;
                object A(int i) => p.Evaluate(i);
                string S(int i) => Convert.ToString(A(i), CultureInfo.InvariantCulture) ?? "";
                // Only these functions are handled; other DevExpress criteria functions, such as
                // AddDays or GetYear, are not.
                switch (name.ToLowerInvariant())
                {
                    case "isnull": args.Result = p.Count == 1 ? (object)(A(0) == null) : (A(0) ?? A(1)); break;
                    case "isnullorempty": args.Result = string.IsNullOrEmpty(A(0) as string ?? A(0)?.ToString()); break;
                    case "contains": args.Result = S(0).Contains(S(1)); break;
                    case "startswith": args.Result = S(0).StartsWith(S(1), StringComparison.Ordinal); break;
                    case "endswith": args.Result = S(0).EndsWith(S(1), StringComparison.Ordinal); break;
                    case "iif": for (int i = 0; i + 1 < p.Count; i += 2) if (CriteriaHelper.IsTrue(A(i))) { args.Result = A(i + 1); return; } args.Result = p.Count % 2 == 1 ? A(p.Count - 1) : null; break;
                    case "concat": args.Result = string.Concat(Enumerable.Range(0, p.Count).Select(S)); break;
                    case "len": args.Result = S(0).Length; break;
                    case "upper": args.Result = S(0).ToUpperInvariant(); break;
                    case "lower": args.Result = S(0).ToLowerInvariant(); break;
                    case "trim": args.Result = S(0).Trim(); break;
                    case "tostr": args.Result = S(0); break;
                    case "substring": args.Result = p.Count > 2 ? S(0).Substring(Convert.ToInt32(A(1)), Convert.ToInt32(A(2))) : S(0).Substring(Convert.ToInt32(A(1))); break;
                    case "now": args.Result = DateTime.Now; break;
                    case "today": args.Result = DateTime.Today; break;
                }
            };
            return e;
        }

        public object Evaluate(CriteriaPropertyResolver resolve)
        {
            try { return Create(resolve).Evaluate(); }
            catch (NCalc.Exceptions.NCalcParserException ex) { throw new CriteriaParserException(ex.Message); }
        }
    }

    /// <summary>
    /// DevExpress's CriteriaParserException also reports the Line and Column of the error; this one
    /// carries only a message.
    /// </summary>
    public class CriteriaParserException : Exception
    {
        public CriteriaParserException(string message) : base(message) { }
    }

    /// <summary>Value rules shared by the criteria trees and the NCalc bridge.</summary>
    public static class CriteriaHelper
    {
        public static bool IsTrue(object v)
        {
            if (v == null || v is DBNull) return false;
            if (v is bool b) return b;
            try { return Convert.ToBoolean(v, CultureInfo.InvariantCulture); } catch { return false; }
        }

        static object Norm(object v)
        {
            if (v is DBNull) return null;
            if (v is Enum) return Convert.ToInt64(v, CultureInfo.InvariantCulture);
            return v;
        }

        static bool IsNumber(object v) => v is sbyte || v is byte || v is short || v is ushort || v is int || v is uint || v is long || v is ulong || v is float || v is double || v is decimal;

        /// <summary>Hook for persistent objects: returns the key of an object (or the value itself).</summary>
        public static Func<object, object> KeyOf = v => v;
        /// <summary>Hook for persistent objects: true when the value is a persistent object.</summary>
        public static Func<object, bool> IsPersistent = v => false;

        public static bool AreEqual(object a, object b)
        {
            a = Norm(a); b = Norm(b);
            if (a == null || b == null) return a == null && b == null;
            if (ReferenceEquals(a, b)) return true;
            bool pa = IsPersistent(a), pb = IsPersistent(b);
            if (pa && pb) return a.GetType() == b.GetType() && Equals(KeyOf(a), KeyOf(b)) && KeyOf(a) != null;
            if (pa) return AreEqual(KeyOf(a), b);
            if (pb) return AreEqual(a, KeyOf(b));
            var c = Compare(a, b);
            if (c.HasValue) return c.Value == 0;
            return a.Equals(b);
        }

        /// <summary>Null when the values can't be ordered (e.g. a null operand).</summary>
        public static int? Compare(object a, object b)
        {
            a = Norm(a); b = Norm(b);
            if (a == null || b == null) return null;
            if (IsPersistent(a)) a = Norm(KeyOf(a));
            if (IsPersistent(b)) b = Norm(KeyOf(b));
            if (a == null || b == null) return null;
            if (IsNumber(a) && IsNumber(b))
            {
                if (a is double || a is float || b is double || b is float)
                    return Convert.ToDouble(a, CultureInfo.InvariantCulture).CompareTo(Convert.ToDouble(b, CultureInfo.InvariantCulture));
                return Convert.ToDecimal(a, CultureInfo.InvariantCulture).CompareTo(Convert.ToDecimal(b, CultureInfo.InvariantCulture));
            }
            if (a is bool && IsNumber(b)) b = Convert.ToBoolean(b, CultureInfo.InvariantCulture);
            if (b is bool && IsNumber(a)) a = Convert.ToBoolean(a, CultureInfo.InvariantCulture);
            if (a is string sa && b is string sb) return string.CompareOrdinal(sa, sb);
            if (a.GetType() != b.GetType())
            {
                try
                {
                    if (a is Guid && b is string gs) b = Guid.Parse(gs);
                    else if (b is Guid && a is string ga) a = Guid.Parse(ga);
                    else if (b is IConvertible && a is IConvertible) b = Convert.ChangeType(b, a.GetType(), CultureInfo.InvariantCulture);
                }
                catch { return null; }
            }
            if (a is IComparable ca && a.GetType() == b.GetType()) return ca.CompareTo(b);
            return null;
        }

        /// <summary>Resolver over a property descriptor collection (e.g. a DataRowView's columns).</summary>
        public static CriteriaPropertyResolver ForDescriptors(PropertyDescriptorCollection props, object row)
            => name =>
            {
                var pd = props?.Find(name, true);
                if (pd == null) throw new InvalidPropertyPathException(name);
                var v = pd.GetValue(row);
                return v is DBNull ? null : v;
            };
    }

    public class InvalidPropertyPathException : Exception
    {
        public InvalidPropertyPathException(string path) : base("Property '" + path + "' not found.") { }
    }
}

namespace DevExpress.Data.Filtering.Helpers
{
    /// <summary>Evaluates a criteria/expression on rows described by property descriptors.</summary>
    public class ExpressionEvaluator
    {
        readonly PropertyDescriptorCollection properties;
        readonly CriteriaOperator criteria;

        public ExpressionEvaluator(PropertyDescriptorCollection properties, CriteriaOperator criteria)
        { this.properties = properties; this.criteria = criteria; }
        public ExpressionEvaluator(PropertyDescriptorCollection properties, string criteria)
            : this(properties, CriteriaOperator.Parse(criteria)) { }

        public object Evaluate(object row)
            => ReferenceEquals(criteria, null) ? null : criteria.Eval(CriteriaHelper.ForDescriptors(properties, row));
    }
}
