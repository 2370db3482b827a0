/*
 * Shared enumerations: motion kinds and their planes, cutter-compensation side, arc-data slots,
 * and letter codes.
 */
namespace DiscrimSDK
{
    /// <summary>
    /// Three groups reuse the values 0 to 2, so a stored 1 may mean LINE, XZ_PLN or R_PLN; only the
    /// caller's context tells which.
    /// </summary>
    public enum Motion
    {
        RAPID = 0,
        LINE = 1,
        CWARC = 2,
        CCARC = 3,
        HOLE_I = 4,
        HOLE_R = 5,

        XY_PLN = 0,
        XZ_PLN = 1,
        YZ_PLN = 2,

        I_PLN = 0,
        R_PLN = 1,
    }

    public enum CutterComp
    {
        OFF = 0,
        LEFT = 1,
        RIGHT = 2,
    }

    public enum ArcData
    {
        X_CTR = 0,
        Y_CTR = 1,
        Z_CTR = 2,
        ARC_RAD = 3,
        ANGLE_1 = 4,
        ANGLE_2 = 5,
    }

    public enum AlphaChars
    {
        /// <summary>
        /// Letters take their zero-based alphabet position, A = 0 through Z = 25, and ANY and AXIS
        /// follow at 26 and 27.
        /// </summary>
        A = 0,
        B = 1,
        C = 2,
        D = 3,
        E = 4,
        F = 5,
        G = 6,
        H = 7,
        I = 8,
        J = 9,
        K = 10,
        L = 11,
        M = 12,
        N = 13,
        O = 14,
        P = 15,
        Q = 16,
        R = 17,
        S = 18,
        T = 19,
        U = 20,
        V = 21,
        W = 22,
        X = 23,
        Y = 24,
        Z = 25,
        ANY = 26,
        AXIS = 27,
    }
}
