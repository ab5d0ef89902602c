using System;

namespace Drarelin.Library.Formula
{
    /// <summary>
    /// Classifies each parsed element of a formula so the evaluator knows whether to treat it as a
    /// value, a function, an operator or a variable; Unknow is kept as spelled.
    /// </summary>
    public enum ElementDataType
    {
        /// <summary>
        /// kdl Boolean
        /// </summary>
        Bool,

        /// <summary>
        /// kdl DateTime
        /// </summary>
        DateTime,

        /// <summary>
        /// kdl Double (số thực, dấu chấm động)
        /// </summary>
        Double,

        Function,

        /// <summary>
        /// kí hiệu phép toán
        /// </summary>
        Operator,

        /// <summary>
        /// kdl String (chuỗi kí tự)
        /// </summary>
        String,

        /// <summary>
        /// kdl không xác định
        /// </summary>
        Unknow,

        /// <summary>
        /// Biến
        /// </summary>
        Variable
    }

    /// <summary>
    /// danh sách các phép toán được hỗ trợ
    /// </summary>
    public enum Operator
    {
        /// <summary>
        /// Values are explicit, so any stored or compared integer codes stay tied to these numbers;
        /// renumbering changes their meaning.
        /// </summary>
        Nop = 0,
        Plus = 1,
        Minus = 2,
        Mul = 3,
        Div = 4,

        /// <summary>
        /// Unary sign operators are distinct from Plus and Minus.
        /// </summary>
        Negative = 5,
        Positive = 6,

        Eq = 7,       // Bằng
        Gr = 8,       // Lớn hơn
        Ls = 9,       // Nhỏ hơn
        GrEq = 10,     // Lớn hơn hoặc bằng
        LsEq = 11,     // Nhỏ hơn hoặc bằng
        NtEq = 12,     // Khác

        LeftPar = 13,    // Mở ngoặc đơn
        RightPar = 14,    // Đóng ngoặc đơn

        Blank = 15,    // Khoảng trống

        Not = 16,      // Phủ định
        And = 17,    // Và
        Or = 18,    // Hoặc
    }
}
