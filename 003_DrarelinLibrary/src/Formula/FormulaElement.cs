/*
 * Wraps one formula value (a number, text, date, boolean, operator, variable or function call) as
 * an element, and defines the arithmetic, comparison, logical and conversion operators that
 * compute with such elements. The constructors set DataType from the runtime type of the wrapped
 * object. Each operator reads DataType and the text of Value to pick a branch, parses that text,
 * and returns either a new element or one of the shared static empty elements. A null or DBNull
 * Value means "no value": most operators pass it through to a typed empty result, while mismatched
 * types throw an Exception. Equals and GetHashCode compare the text form of an element, whereas
 * the == operator returns a Bool element instead of a bool.
 */
using System;
using System.Collections.Specialized;

namespace Drarelin.Library.Formula
{
    /// <summary>
    /// Instances are mutable. All operators except == and != read their operands' properties
    /// without checking for a null reference, so a null FormulaElement reference throws
    /// NullReferenceException there.
    /// </summary>
    public class FormulaElement
    {
        #region 定义了空的FormulaElement
        /// <summary>
        /// 代表了一个空的FormulaElement
        /// </summary>
        public static readonly FormulaElement Empty;
        /// <summary>
        /// 代表了一个数据类型为String，但是其中没有实际值的FormulaElement
        /// </summary>
        public static readonly FormulaElement EmptyValue_String;
        /// <summary>
        /// 代表了一个数据类型为Double，但是其中没有实际值的FormulaElement
        /// </summary>
        public static readonly FormulaElement EmptyValue_Double;
        /// <summary>
        /// 代表了一个数据类型为DateTime，但是其中没有实际值的FormulaElement
        /// </summary>
        public static readonly FormulaElement EmptyValue_DateTime;
        /// <summary>
        /// 代表了一个数据类型为Bool，但是其中没有实际值的FormulaElement
        /// </summary>
        public static readonly FormulaElement EmptyValue_Bool;

        /// <summary>
        /// The four typed empty elements keep Expression and Value null and differ from Empty only
        /// in DataType. Operators return these same instances, so setting a property on such a
        /// result changes every later result that shares it.
        /// </summary>
        static FormulaElement()
        {
            // Empty keeps the defaults of the parameterless constructor: an Unknow type, a null
            // Expression and Value, and aggregation allowed.
            Empty = new FormulaElement();
            EmptyValue_String = new FormulaElement();
            EmptyValue_String.DataType = ElementDataType.String;

            EmptyValue_Double = new FormulaElement();
            EmptyValue_Double.DataType = ElementDataType.Double;

            EmptyValue_DateTime = new FormulaElement();
            EmptyValue_DateTime.DataType = ElementDataType.DateTime; ;

            EmptyValue_Bool = new FormulaElement();
            EmptyValue_Bool.DataType = ElementDataType.Bool;
        }

        /// <summary>
        /// This resolves to Equals(FormulaElement), so any element with a null Expression, an
        /// Unknow DataType, the default Operator and a null or DBNull Value counts as empty. An
        /// element built from DBNull.Value is not empty, because its Expression is "NULL VALUE".
        /// The typed empty elements are not empty either, because their DataType differs.
        /// </summary>
        public bool IsEmpty { get { return Equals(Empty); } }
        #endregion

        #region 类内字段
        private ElementDataType dataType;
        private Operator op;
        /// <summary>
        /// funParams is exposed read-only. Only the function constructor and the FormulaElement
        /// branch of the object constructor set it, so it stays null for every other element.
        /// </summary>
        private StringCollection funParams;
        /// <summary>
        /// This flag starts true in every constructor. It is not copied when an element is built
        /// from another FormulaElement, and Equals, GetHashCode and ToString ignore it.
        /// </summary>
        private bool isAllowedAggregate;
        private string str;
        private object obj;
        #endregion

        #region 类属性
        /// <summary>
        /// 原公式中的表达式
        /// </summary>
        public string Expression { get { return str; } set { str = value; } }
        /// <summary>
        /// 成分的数据类型(Double,String)
        /// </summary>
        public ElementDataType DataType { get { return dataType; } set { dataType = value; } }
        /// <summary>
        /// 如果成分的数据类型为Operator，该属性决定了该成分为什么类型的操作符
        /// </summary>
        public Operator Operator { get { return op; } set { op = value; } }
        /// <summary>
        /// 如果成分的数据类型为Function，该属性为函数的参数
        /// </summary>
        public StringCollection FunParams { get { return funParams; } }

        /// <summary>
        /// 成分的最终有效值
        /// </summary>
        public object Value { get { return obj; } set { obj = value; } }

        /// <summary>
        /// 该成分中的值是否为空
        /// </summary>
        public bool IsNullValue { get { return Value == null || (Value == DBNull.Value); } }
        /// <summary>
        /// 该成分是否被允许进行聚合
        /// </summary>
        public bool IsAllowedAggregate { get { return isAllowedAggregate; } set { isAllowedAggregate = value; } }
        #endregion

        #region 构造函数
        /// <summary>
        /// 构造函数
        /// </summary>
        public FormulaElement()
        {
            // Each constructor sets these two defaults itself, because none of them chains to
            // another constructor.
            dataType = ElementDataType.Unknow;
            isAllowedAggregate = true;
        }
        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="obj">要转化为FormualElement的对象。可以为int,uint,double,string,bool,FormulaElement</param>
        public FormulaElement(object obj)
        {
            dataType = ElementDataType.Unknow;
            isAllowedAggregate = true;

            // A null object leaves an Unknow element with a null Expression and Value. That
            // element equals Empty, so IsEmpty is true for it.
            if (obj == null) return;
            // The type checks do not overlap. IsValueType accepts only the numeric types listed in
            // GetValueType, so DateTime, bool and Operator values fall through to their own
            // branches below.
            if (obj is string)
            {
                this.Expression = obj.ToString();
                this.DataType = ElementDataType.String;
                this.Value = obj;
                return;
            }
            // Any listed numeric type becomes Double, while Value keeps the original boxed object;
            // for example, an int 5 stays an int with Expression "5". Operators later parse
            // Value.ToString() instead of casting, so the boxed numeric type does not matter to
            // them.
            if (IsValueType(obj))
            {
                this.Expression = obj.ToString();
                this.DataType = ElementDataType.Double;
                this.Value = obj;
                return;
            }
            if (obj is DateTime)
            {
                this.Expression = obj.ToString();
                this.DataType = ElementDataType.DateTime;
                this.Value = obj;
                return;
            }
            if (obj is bool)
            {
                this.Expression = obj.ToString();
                this.DataType = ElementDataType.Bool;
                this.Value = obj;
                return;
            }
            // The operator is stored both in the Operator property and as Value, so IsNullValue is
            // false for operator elements.
            if (obj is Operator)
            {
                this.Expression = obj.ToString();
                this.DataType = ElementDataType.Operator;
                this.Operator = (Operator)obj;
                this.Value = obj;
                return;
            }
            // All displayed fields are copied except isAllowedAggregate, which stays true. The
            // FunParams collection is shared by reference, not duplicated, so a parameter added
            // through either element shows in both.
            if (obj is FormulaElement)
            {
                var temp = obj as FormulaElement;
                this.Expression = temp.Expression;
                this.DataType = temp.DataType;
                this.Operator = temp.Operator;
                this.funParams = temp.FunParams;
                this.Value = temp.Value;
                return;
            }
            // Any other object, such as DBNull.Value or a char, keeps DataType Unknow.
            // DBNull.Value gets the Expression "NULL VALUE", and every other such object gets a
            // null Expression.
            this.Expression = obj == DBNull.Value ? "NULL VALUE" : null;
            this.Value = obj;
        }
        /// <summary>
        /// 构造函数
        /// </summary>
        /// <param name="funName">函数名称</param>
        /// <param name="param">函数的参数</param>
        public FormulaElement(string funName, StringCollection param)
        {
            dataType = ElementDataType.Unknow;
            isAllowedAggregate = true;

            // Function elements keep a null Value, so IsNullValue is true for them. Equals never
            // reports them equal to anything, not even to themselves.
            this.Expression = funName;
            this.DataType = ElementDataType.Function;
            this.funParams = param;
        }
        /// <summary>
        /// 构造函数，如果是字段，该方法实例化FormulaElement的值为null
        /// </summary>
        /// <param name="varName">要实例化成分的表达式,可以为：数值,代表字段的字符串,代表变量的字符串,左右括号</param>
        /// <param name="isVariable">
        /// 如果为true，说明要实例化的成分为字段或变量。
        /// 如果为false，说明要实例化的成分为字符串，其值为varName</param>
        public FormulaElement(string varName, bool isVariable)
        {
            dataType = ElementDataType.Unknow;
            isAllowedAggregate = true;

            // A variable element keeps a null Value until a caller assigns one, so until then
            // operators treat it as having no value. With isVariable false the text becomes a
            // String element whose Value is the same text; for example, ("abc", false) gives
            // Expression and Value both "abc".
            this.Expression = varName;
            this.DataType = isVariable ? ElementDataType.Variable : ElementDataType.String;
            if (isVariable == false)
            {
                this.Value = varName;
            }
        }
        #endregion

        #region ToString
        /// <summary>
        /// 返回此成份的原始表达式
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // This builds a diagnostic string, not the bare expression. For new FormulaElement(5)
            // it starts "Expression:5;DataType:Double;Operator:" and ends ";Value:5;FunParams:".
            // Each function parameter is followed by a comma, as in "x,y,".
            string val = this.IsNullValue ? "NULL VALUE" : this.Value.ToString();
            string param = string.Empty;
            if (this.FunParams != null)
            {
                foreach (var s in this.FunParams)
                {
                    param += s + ",";
                }
            }
            return "Expression:"
                 + this.Expression
                 + ";DataType:"
                 + this.dataType.ToString()
                 + ";Operator:"
                 + this.op.ToString()
                 + ";Value:"
                 + val
                 + ";FunParams:"
                 + param;
        }
        #endregion

        public override int GetHashCode()
        {
            // The hash comes from the ToString text, so it changes whenever Expression, DataType,
            // Operator, Value or FunParams change. An element used as a dictionary key must not be
            // modified while it is stored.
            return this.ToString().GetHashCode();
        }

        public override bool Equals(object obj)
        {
            // Comparisons such as temp == null go through the overloaded == below, which returns a
            // Bool element, and then through the implicit bool conversion. For a null operand that
            // operator compares references, so the test is true only when temp is null.
            var temp = obj as FormulaElement;
            if (temp == null) return false;
            return Equals(temp);
        }

        #region Equals
        /// <summary>Determines whether the specified element is equal to this instance.</summary>
        /// <param name="fe">Instance to be compared with this instance.</param>
        /// <returns>
        /// True if the elements are equal; False otherwise.</returns>
        public bool Equals(FormulaElement fe)
        {
            if (fe == null) return false;
            // Because of this check, a Function element is not even equal to itself, and IsEmpty
            // is false for it.
            if (this.dataType == ElementDataType.Function || fe.DataType == ElementDataType.Function) return false;
            if (this.Expression == fe.Expression && this.DataType == fe.DataType && this.Operator == fe.Operator)
            {
                // A null and a DBNull Value count as the same, so two elements whose Expression,
                // DataType and Operator match are equal when one holds null and the other
                // DBNull.Value.
                if (this.IsNullValue && fe.IsNullValue)
                {
                    return true;
                }
                if (!this.IsNullValue && fe.IsNullValue)
                {
                    return false;
                }
                if (this.IsNullValue && !fe.IsNullValue)
                {
                    return false;
                }
                // Values are compared by their text with a case-sensitive, culture-sensitive
                // comparison. For example, new FormulaElement(5) equals new FormulaElement(5.0),
                // since both have Expression "5", type Double and Value text "5".
                return string.Compare(this.Value.ToString(), fe.Value.ToString(), false) == 0;
            }
            return false;
        }
        #endregion

        #region Operators
        #region 正负号"+,-",逻辑"!"
        /// <summary>
        /// 单目“+”运算
        /// </summary>
        /// <param name="a"></param>
        /// <returns></returns>
        public static FormulaElement operator +(FormulaElement a)
        {
            // Unary + accepts only Double elements whose value text parses. It returns a new
            // element holding a double, so an int 5 comes back as 5.0, and a null value returns
            // the shared EmptyValue_Double.
            if (a.IsNullValue)
            {
                return EmptyValue_Double;
            }
            double thisValue;
            if (a.DataType == ElementDataType.Double && double.TryParse(a.Value.ToString(), out thisValue))
            {
                return new FormulaElement(thisValue);
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 单目“-”运算
        /// </summary>
        /// <param name="a"></param>
        /// <returns></returns>
        public static FormulaElement operator -(FormulaElement a)
        {
            if (a.IsNullValue)
            {
                return EmptyValue_Double;
            }
            double thisValue;
            if (a.DataType == ElementDataType.Double && double.TryParse(a.Value.ToString(), out thisValue))
            {
                return new FormulaElement((-1.0) * thisValue);
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 单目“!”运算
        /// </summary>
        /// <param name="a"></param>
        /// <returns></returns>
        public static FormulaElement operator !(FormulaElement a)
        {
            // This requires a Bool element whose text bool.TryParse accepts, which means "True" or
            // "False" in any letter case. A null value yields the shared EmptyValue_Bool, not
            // true.
            if (a.IsNullValue)
            {
                return EmptyValue_Bool;
            }
            bool thisValue;
            if (a.DataType == ElementDataType.Bool && bool.TryParse(a.Value.ToString(), out thisValue))
            {
                return new FormulaElement(!thisValue);
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        #endregion

        #region 加减乘除"+-*/"
        /// <summary>
        /// 双目"+"运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator +(FormulaElement a, FormulaElement b)
        {
            var AIsNULL = a.IsNullValue;
            var BIsNULL = b.IsNullValue;
            // When both values are null, the result type follows the operands, with Double taking
            // priority over String. For example, a null Double plus a null String gives
            // EmptyValue_Double, while any other pair, such as two Unknow elements, gives Empty.
            if (AIsNULL && BIsNULL)
            {
                if (a.DataType == ElementDataType.Double || b.DataType == ElementDataType.Double)
                {
                    return EmptyValue_Double;
                }
                else if (a.DataType == ElementDataType.String || b.DataType == ElementDataType.String)
                {
                    return EmptyValue_String;
                }
                return Empty;
            }

            // Two String elements concatenate, and a null side is skipped, so "ab" plus a null
            // String gives "ab". No numeric parsing happens here even for digit text, so "1" + "2"
            // gives "12".
            if (a.DataType == ElementDataType.String && b.DataType == ElementDataType.String)
            {
                if (!AIsNULL && BIsNULL)
                {
                    return new FormulaElement(a.Value.ToString());
                }
                else if (AIsNULL && !BIsNULL)
                {
                    return new FormulaElement(b.Value.ToString());
                }
                else if (!AIsNULL && !BIsNULL)
                {
                    return new FormulaElement(a.Value.ToString() + b.Value.ToString());
                }
            }

            // Two Double elements add as doubles. A side whose text fails to parse counts as 0,
            // since TryParse sets its output to 0 on failure. A single null side returns the other
            // value, so 5 plus null gives 5.
            if (a.DataType == ElementDataType.Double && b.DataType == ElementDataType.Double)
            {
                double A, B;
                if (!a.IsNullValue && b.IsNullValue)
                {
                    if (double.TryParse(a.Value.ToString(), out A))
                    {
                        return new FormulaElement(A);
                    }
                    return EmptyValue_Double;
                }
                else if (a.IsNullValue && !b.IsNullValue)
                {
                    if (double.TryParse(b.Value.ToString(), out B))
                    {
                        return new FormulaElement(B);
                    }
                    return EmptyValue_Double;
                }
                else if (!AIsNULL && !BIsNULL)
                {
                    double.TryParse(a.Value.ToString(), out A);
                    double.TryParse(b.Value.ToString(), out B);
                    return new FormulaElement(A + B);
                }
            }
            // A mix of Double and String adds numerically, so "3" + 4 gives the Double 7 and "abc"
            // + 4 gives 4. When one side is null, the other is copied unchanged and keeps its own
            // type, so the String "x" plus a null Double stays the String "x".
            if ((a.DataType == ElementDataType.Double && b.DataType == ElementDataType.String) ||
                (a.DataType == ElementDataType.String && b.DataType == ElementDataType.Double))
            {
                double A, B;
                if (!a.IsNullValue && b.IsNullValue)
                {
                    return new FormulaElement(a);
                }
                else if (a.IsNullValue && !b.IsNullValue)
                {
                    return new FormulaElement(b);
                }
                else if (!AIsNULL && !BIsNULL)
                {
                    double.TryParse(a.Value.ToString(), out A);
                    double.TryParse(b.Value.ToString(), out B);
                    return new FormulaElement(A + B);
                }
            }

            // These last two checks let an Unknow element with no value, such as Empty, act as an
            // identity, so "a" + Empty returns a copy of "a". Every other combination, including
            // Bool, DateTime or Variable operands, reaches the exception.
            if (a.DataType == ElementDataType.Double || a.DataType == ElementDataType.String)
            {
                if (b.DataType == ElementDataType.Unknow && !a.IsNullValue && b.IsNullValue)
                {
                    return new FormulaElement(a);
                }
            }
            if (b.DataType == ElementDataType.Double || b.DataType == ElementDataType.String)
            {
                if (a.DataType == ElementDataType.Unknow && a.IsNullValue && !b.IsNullValue)
                {
                    return new FormulaElement(b);
                }
            }

            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目，"-"运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator -(FormulaElement a, FormulaElement b)
        {
            var AIsNULL = a.IsNullValue;
            var BIsNULL = b.IsNullValue;
            // Unlike +, two null values always give EmptyValue_Double, whatever their types.
            if (AIsNULL && BIsNULL)
            {
                return EmptyValue_Double;
            }

            // For Double minus Double, a null right side returns the left value and a null left
            // side returns the negated right value, so null - 4 gives -4. Text that fails to parse
            // counts as 0.
            if (a.DataType == ElementDataType.Double && b.DataType == ElementDataType.Double)
            {
                double A, B;
                if (!a.IsNullValue && b.IsNullValue)
                {
                    if (double.TryParse(a.Value.ToString(), out A))
                    {
                        return new FormulaElement(A);
                    }
                    return EmptyValue_Double;
                }
                else if (a.IsNullValue && !b.IsNullValue)
                {
                    if (double.TryParse(b.Value.ToString(), out B))
                    {
                        return new FormulaElement((-1.0) * B);
                    }
                    return EmptyValue_Double;
                }
                else if (!AIsNULL && !BIsNULL)
                {
                    double.TryParse(a.Value.ToString(), out A);
                    double.TryParse(b.Value.ToString(), out B);
                    return new FormulaElement(A - B);
                }
            }
            // Mixed String and Double operands subtract numerically, so "10" - 4 gives 6. With a
            // null right side, a Double left is copied while a String left is parsed: "7" - null
            // gives the Double 7, and "x" - null gives EmptyValue_Double.
            if ((a.DataType == ElementDataType.Double && b.DataType == ElementDataType.String) ||
                (a.DataType == ElementDataType.String && b.DataType == ElementDataType.Double))
            {
                double A, B;
                if (!a.IsNullValue && b.IsNullValue)
                {
                    if (a.DataType == ElementDataType.Double)
                    {
                        return new FormulaElement(a);
                    }
                    if (a.DataType == ElementDataType.String)
                    {
                        if (double.TryParse(a.Value.ToString(), out A))
                        {
                            return new FormulaElement(A);
                        }
                        return EmptyValue_Double;
                    }
                }
                else if (a.IsNullValue && !b.IsNullValue)
                {
                    if (double.TryParse(b.Value.ToString(), out B))
                    {
                        return new FormulaElement((-1.0) * B);
                    }
                    return EmptyValue_Double;
                }
                else if (!AIsNULL && !BIsNULL)
                {
                    double.TryParse(a.Value.ToString(), out A);
                    double.TryParse(b.Value.ToString(), out B);
                    return new FormulaElement(A - B);
                }
            }

            // As with +, an Unknow element with no value acts as zero, but here the other side
            // must parse as a number. So "5" - Empty gives 5 and Empty - 5 gives -5, while "x" -
            // Empty throws.
            if (a.DataType == ElementDataType.Double || a.DataType == ElementDataType.String)
            {
                double r;
                if ((b.DataType == ElementDataType.Unknow && !a.IsNullValue && b.IsNullValue)
                    && double.TryParse(a.Value.ToString(), out r))
                {
                    return new FormulaElement(r);
                }
            }
            if (b.DataType == ElementDataType.Double || b.DataType == ElementDataType.String)
            {
                double r;
                if ((a.DataType == ElementDataType.Unknow && a.IsNullValue && !b.IsNullValue)
                    && double.TryParse(b.Value.ToString(), out r))
                {
                    return new FormulaElement((-1.0) * r);
                }
            }

            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目，“*”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator *(FormulaElement a, FormulaElement b)
        {
            // Multiplication and division ignore DataType: any two values whose text parses as a
            // double work, so the String "2" times the Double 3 gives 6. A Bool value throws,
            // because "True" does not parse. Either side being null gives EmptyValue_Double.
            if (a.IsNullValue || b.IsNullValue) return EmptyValue_Double;
            double A, B;
            if (double.TryParse(a.Value.ToString(), out A) && double.TryParse(b.Value.ToString(), out B))
            {
                return new FormulaElement(A * B);
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目，“/”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator /(FormulaElement a, FormulaElement b)
        {
            if (a.IsNullValue || b.IsNullValue) return EmptyValue_Double;
            double A, B;
            if (double.TryParse(a.Value.ToString(), out A) && double.TryParse(b.Value.ToString(), out B))
            {
                // Division follows double arithmetic, so a zero divisor gives infinity, or NaN for
                // 0 / 0, instead of throwing.
                return new FormulaElement(A / B);
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        #endregion

        #region 比较运算">,<,>=,<="
        /// <summary>
        /// 双目，“>”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator >(FormulaElement a, FormulaElement b)
        {
            // In ordering, a null value sorts below every other value: null > x is false, x > null
            // is true, and null > null is false. The null checks come before the type checks, so a
            // null value compares even against an operand of another type.
            if (a.IsNullValue && b.IsNullValue) return new FormulaElement(false);
            if (a.IsNullValue) return new FormulaElement(false);
            if (b.IsNullValue) return new FormulaElement(true);
            // Only matching pairs of Double, String or DateTime compare, and String uses a
            // case-sensitive, culture-sensitive comparison. A Double whose text fails to parse
            // falls through to the exception, as do Bool pairs and mixed types.
            if (a.DataType == ElementDataType.Double && b.DataType == ElementDataType.Double)
            {
                double A, B;
                if (double.TryParse(a.Value.ToString(), out A)
                    && double.TryParse(b.Value.ToString(), out B))
                {
                    return new FormulaElement(A > B);
                }
            }
            else if (a.DataType == ElementDataType.String && b.DataType == ElementDataType.String)
            {
                string A = a.Value.ToString();
                string B = b.Value.ToString();
                return new FormulaElement(string.Compare(A, B, false) > 0);

            }
            else if (a.DataType == ElementDataType.DateTime && b.DataType == ElementDataType.DateTime)
            {
                DateTime A, B;
                // Stored DateTime values are compared directly. Other values are parsed from their
                // text, so that comparison depends on the current culture's date format.
                if (TryGetDateTime(a.Value, out A)
                    && TryGetDateTime(b.Value, out B))
                {
                    return new FormulaElement(A > B);
                }
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目，“&lt;”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator <(FormulaElement a, FormulaElement b)
        {
            // This swaps the operands into >, so the null rules mirror: null < x is true, x < null
            // is false, and null < null is false.
            return (b > a);
        }
        /// <summary>
        /// 双目，“>=”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator >=(FormulaElement a, FormulaElement b)
        {
            // Unlike >, two null values give true here. <= inherits this through the swap, so null
            // <= null is true, null <= x is true, and x <= null is false.
            if (a.IsNullValue && b.IsNullValue) return new FormulaElement(true);
            if (a.IsNullValue) return new FormulaElement(false);
            if (b.IsNullValue) return new FormulaElement(true);
            if (a.DataType == ElementDataType.Double && b.DataType == ElementDataType.Double)
            {
                double A, B;
                if (double.TryParse(a.Value.ToString(), out A)
                    && double.TryParse(b.Value.ToString(), out B))
                {
                    return new FormulaElement(A >= B);
                }
            }
            else if (a.DataType == ElementDataType.String && b.DataType == ElementDataType.String)
            {
                string A = a.Value.ToString();
                string B = b.Value.ToString();
                return new FormulaElement(string.Compare(A, B, false) >= 0);

            }
            else if (a.DataType == ElementDataType.DateTime && b.DataType == ElementDataType.DateTime)
            {
                DateTime A, B;
                if (TryGetDateTime(a.Value, out A)
                    && TryGetDateTime(b.Value, out B))
                {
                    return new FormulaElement(A >= B);
                }
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目，“&lt;=”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator <=(FormulaElement a, FormulaElement b)
        {
            return (b >= a);
        }
        #endregion

        #region 布尔运算，"==,!=;&,|"
        /// <summary>
        /// 双目“==”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator ==(FormulaElement a, FormulaElement b)
        {
            // object.Equals tests for null references here, because == on FormulaElement would
            // call this operator again. Two null references give true and one null reference gives
            // false, wrapped in a Bool element either way.
            if (object.Equals(a, null) || object.Equals(b, null))
            {
                return new FormulaElement(object.Equals(a, b));
            }
            // Two null values are equal regardless of type, so a null Double == a null String
            // gives true. Exactly one null side gives false.
            if (a.IsNullValue && b.IsNullValue) return new FormulaElement(true);
            if (a.IsNullValue || b.IsNullValue) return new FormulaElement(false);
            // Matching types compare by value. Doubles compare exactly, so an int 5 equals a
            // double 5.0; strings use the case-sensitive culture comparison; DateTime and Bool
            // values are compared after parsing. Mixed types, or a Double, DateTime or Bool whose
            // text fails to parse, throw.
            if (a.DataType == ElementDataType.Double && b.DataType == ElementDataType.Double)
            {
                double A, B;
                if (double.TryParse(a.Value.ToString(), out A)
                    && double.TryParse(b.Value.ToString(), out B))
                {
                    return new FormulaElement(A == B);
                }
            }
            else if (a.DataType == ElementDataType.String && b.DataType == ElementDataType.String)
            {
                string A = a.Value.ToString();
                string B = b.Value.ToString();
                return new FormulaElement(string.Compare(A, B, false) == 0);

            }
            else if (a.DataType == ElementDataType.DateTime && b.DataType == ElementDataType.DateTime)
            {
                DateTime A, B;
                if (TryGetDateTime(a.Value, out A)
                    && TryGetDateTime(b.Value, out B))
                {
                    return new FormulaElement(A == B);
                }
            }
            else if (a.DataType == ElementDataType.Bool
                && b.DataType == ElementDataType.Bool)
            {
                bool A, B;
                if (bool.TryParse(a.Value.ToString(), out A)
                    && bool.TryParse(b.Value.ToString(), out B))
                {
                    return new FormulaElement(A == B);
                }
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目“!=”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator !=(FormulaElement a, FormulaElement b)
        {
            // The unary ! accepts the result of ==, because == always returns a Bool element with
            // a value or throws.
            return !(a == b);
        }
        /// <summary>
        /// 双目“&amp;”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator &(FormulaElement a, FormulaElement b)
        {
            // Any null value makes the result false for both & and |, so true | null is false.
            // Otherwise both operands must be Bool elements with parseable text, and both are
            // always evaluated.
            if (a.IsNullValue || b.IsNullValue) return new FormulaElement(false);
            if (a.DataType == ElementDataType.Bool
                && b.DataType == ElementDataType.Bool)
            {
                bool A, B;
                if (bool.TryParse(a.Value.ToString(), out A)
                    && bool.TryParse(b.Value.ToString(), out B))
                {
                    return new FormulaElement(A && B);
                }
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        /// <summary>
        /// 双目“|”运算
        /// </summary>
        /// <param name="a"></param>
        /// <param name="b"></param>
        /// <returns></returns>
        public static FormulaElement operator |(FormulaElement a, FormulaElement b)
        {
            if (a.IsNullValue || b.IsNullValue) return new FormulaElement(false);
            if (a.DataType == ElementDataType.Bool
                && b.DataType == ElementDataType.Bool)
            {
                bool A, B;
                if (bool.TryParse(a.Value.ToString(), out A)
                    && bool.TryParse(b.Value.ToString(), out B))
                {
                    return new FormulaElement(A || B);
                }
            }
            throw new Exception("数据类型不匹配，无法进行计算");
        }
        #endregion

        #region 常见数据类型判断	& 类型转换
        /// <summary>
        /// 类型转换为布尔。
        /// 系统会将不区分大小写的"true"或"1"转化为true，其他值转化为false
        /// </summary>
        /// <param name="fe">待转换的FormulaElement</param>
        /// <returns>布尔类型的FormulaElement</returns>
        public static implicit operator bool(FormulaElement fe)
        {
            // Only "true" in any letter case, or exactly "1", gives true. Any other text,
            // including "1.0", "yes" or a Double 2, gives false, as does a null value. A Double 1
            // prints "1" and so converts to true.
            if (fe.IsNullValue) return false;
            string str = fe.Value.ToString();
            if (string.Compare(str, "true", true) == 0 || str == "1")
            {
                return true;
            }
            else if (string.Compare(str, "false", true) == 0 || str == "0")
            {
                return false;
            }
            return false;
        }
        /// <summary>
        /// 类型转换为Double
        /// </summary>
        /// <param name="fe">待转换的FormulaElement</param>
        /// <returns>正确的Value值，若转换失败则返回0</returns>
        public static implicit operator double(FormulaElement fe)
        {
            // This never throws on bad data: a null value or text that does not parse gives 0.
            // Parsing follows the current culture's number format.
            if (fe.IsNullValue) return 0;
            double dValue;
            if (double.TryParse(fe.Value.ToString(), out dValue))
            {
                return dValue;
            }
            return 0;
        }
        /// <summary>
        /// 类型转换为int
        /// </summary>
        /// <param name="fe">待转换的FormulaElement</param>
        /// <returns>正确的Value值，若转换失败则返回0</returns>
        public static implicit operator int(FormulaElement fe)
        {
            // The value text must be an integer literal within int range. A double 3.0 prints "3"
            // and converts to 3, while 3.5 or a value above int.MaxValue gives 0.
            if (fe.IsNullValue) return 0;
            int iValue;
            if (int.TryParse(fe.Value.ToString(), out iValue))
            {
                return iValue;
            }
            return 0; ;
        }
        /// <summary>
        /// 类型转换为long
        /// </summary>
        /// <param name="fe">待转换的FormulaElement</param>
        /// <returns>正确的Value值，若转换失败则返回0</returns>
        public static implicit operator long(FormulaElement fe)
        {
            // The same rule applies with long range: the text "12.0" gives 0, while a double 12.0,
            // which prints "12", gives 12.
            if (fe.IsNullValue) return 0;
            long iValue;
            if (long.TryParse(fe.Value.ToString(), out iValue))
            {
                return iValue;
            }
            return 0;
        }
        /// <summary>
        /// 类型转换为DateTime
        /// </summary>
        /// <param name="fe">待转换的FormulaElement</param>
        /// <returns>正确的Value值，若值为空或转换失败则抛出异常</returns>
        public static implicit operator DateTime(FormulaElement fe)
        {
            // Unlike the numeric conversions, this throws on a null value or unparseable text. A
            // boxed DateTime is returned as it is; anything else is parsed with the current
            // culture through TryGetDateTime.
            if (fe.IsNullValue) throw new Exception("未能将一个空值转化为DateTime类型的值！");
            DateTime dtValue;
            if (TryGetDateTime(fe.Value, out dtValue))
            {
                return dtValue;
            }
            throw new Exception("未能将一个" + fe.DataType.ToString() + "类型的值转化为DateTime类型的值！");
        }
        /// <summary>
        /// 类型转换为String
        /// </summary>
        /// <param name="fe">待转换的FormulaElement</param>
        /// <returns>正确的Value值，若值为空则返回空字符串</returns>
        public static implicit operator string(FormulaElement fe)
        {
            // This returns Value's own text without formatting by DataType, and a null or DBNull
            // value becomes the empty string. The element itself must not be a null reference.
            if (fe.Value != null && fe.Value != DBNull.Value)
            {
                return fe.Value.ToString();
            }
            return string.Empty;
        }

        /// <summary>
        /// Callers must pass a non-null value, since value.ToString() is called. Every caller here
        /// tests IsNullValue first.
        /// </summary>
        private static bool TryGetDateTime(object value, out DateTime result)
        {
            if (value is DateTime)
            {
                result = (DateTime)value;
                return true;
            }
            return DateTime.TryParse(value.ToString(), out result);
        }

        /// <summary>
        /// Decides whether the object constructor treats obj as a number. It returns true only for
        /// the integral and floating types and decimal listed in GetValueType, so bool, char,
        /// DateTime and enum values return false even though they are value types.
        /// </summary>
        private bool IsValueType(object a)
        {
            if (a == null) return false;
            Type t = a.GetType();
            return GetValueType(t);
        }
        private bool GetValueType(Type type)
        {
            // Types must match exactly. A boxed nullable int still matches, because boxing a
            // nullable with a value produces a plain boxed int.
            if (type == typeof(byte)
   || type == typeof(decimal)
   || type == typeof(double)
   || type == typeof(float)
   || type == typeof(int)
   || type == typeof(long)
   || type == typeof(sbyte)
   || type == typeof(short)
   || type == typeof(uint)
   || type == typeof(ulong)
   || type == typeof(ushort)
    || type == typeof(byte)
   || type == typeof(decimal)
   || type == typeof(double)
    || type == typeof(short)
   || type == typeof(int)
   || type == typeof(long)
   )
            {
                return true;
            }
            return false;
        }
        #endregion
        #endregion
    }
}
