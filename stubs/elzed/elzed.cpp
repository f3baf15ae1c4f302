// Stand-in for elzed.dll, the native expression-evaluator library that the program calls through
// the Declares in src/ElzedBasicDotNet.vb. The library can't be had here; this replacement is
// written from the program's callers and exports only the functions that the program calls.
// Built by src/ElzedDemo.vbproj into libelzed.so beside ElzedDemo.exe. It checks no licence key.
#include <cmath>
#include <complex>
#include <cstdint>
#include <cstdio>
#include <cstdlib>
#include <cstring>
#include <fstream>
#include <map>
#include <memory>
#include <sstream>
#include <string>
#include <vector>

typedef std::complex<double> cplx;
typedef int32_t (*Callback)(int32_t);
#define API extern "C" __attribute__((visibility("default")))

// ---------------------------------------------------------------------------------------------
// Errors

enum { eSyntax = 1, eUnknownName, eArgCount, eArgType, eTypeMismatch, eDivZero, eComplex,
       eNoVariable, eNoContext, eIndex, eFile, eOpType, eExists, eNoBody };

static const char *kErrorText[] = { "", "syntax error", "unknown name", "wrong number of arguments",
    "argument of the wrong type", "type mismatch", "division by zero", "complex result not allowed",
    "no such variable", "no such context", "index out of range or wrong number of indices",
    "file can't be read", "unsupported operator type", "name already exists", "operator has no body" };

struct LzError { int id; std::string text; };

static int gLastErrorID = 0;
static std::string gLastErrorText;
static std::map<int, std::string> gDefinedErrors;

static LzError fail(int id, const std::string &detail = "")
{
    std::string text = id < (int)(sizeof kErrorText / sizeof *kErrorText) ? kErrorText[id] : "";
    if (gDefinedErrors.count(id)) text = gDefinedErrors[id];
    if (text.empty()) text = "error " + std::to_string(id);
    return LzError{ id, detail.empty() ? text : text + ": " + detail };
}

// Runs one call that can fail: clears the last error first, records it when the call fails.
template <class F, class R> static R guard(F f, R failValue)
{
    gLastErrorID = 0;
    gLastErrorText.clear();
    try {
        return f();
    } catch (const LzError &e) {
        gLastErrorID = e.id;
        gLastErrorText = e.text;
        return failValue;
    }
}

// Runs one call that answers 0 on success, else the error ID.
template <class F> static int32_t guardID(F f)
{
    guard([&] { f(); return 0; }, 0);
    return gLastErrorID;
}

static char *dup(const std::string &s) { return strdup(s.c_str()); }

// ---------------------------------------------------------------------------------------------
// Settings

static bool gAllowComplex;
static char gQuote, gRadix, gAngle, gCoord;
static int gBooleanTrue, gBase;
static bool gInvertIndices;

// ---------------------------------------------------------------------------------------------
// Values

struct Value {
    char t = 'X'; // 'N', 'C', 'S', 'B' or 'X' (none)
    cplx c;
    std::string s;
    bool b = false;
};

static Value num(cplx c) { Value v; v.t = c.imag() == 0 ? 'N' : 'C'; v.c = c; return v; }
static Value str(const std::string &s) { Value v; v.t = 'S'; v.s = s; return v; }
static Value boolean(bool b) { Value v; v.t = 'B'; v.b = b; return v; }

static cplx toComplex(const Value &v)
{
    if (v.t == 'N' || v.t == 'C') return v.c;
    if (v.t == 'B') return v.b ? gBooleanTrue : 0;
    throw fail(eTypeMismatch, "not a number");
}

static double toNumber(const Value &v) { return toComplex(v).real(); }

static bool toBoolean(const Value &v)
{
    if (v.t == 'B') return v.b;
    if (v.t == 'N' || v.t == 'C') return v.c != 0.0;
    throw fail(eTypeMismatch, "not a boolean");
}

static std::string formatReal(double x)
{
    if (x == 0) x = 0; // no "-0"
    std::string out;
    if (gBase == 10) {
        char buf[40];
        snprintf(buf, sizeof buf, "%.12g", x);
        out = buf;
    } else {
        const char *digits = "0123456789ABCDEF";
        double whole = std::floor(std::fabs(x)), fraction = std::fabs(x) - whole;
        do {
            out.insert(out.begin(), digits[(int)std::fmod(whole, gBase)]);
            whole = std::floor(whole / gBase);
        } while (whole > 0);
        std::string decimals;
        for (int i = 0; i < 12 && fraction > 0; i++) {
            fraction *= gBase;
            decimals += digits[(int)fraction];
            fraction -= (int)fraction;
        }
        decimals.erase(decimals.find_last_not_of('0') + 1);
        if (!decimals.empty()) out += "." + decimals;
        if (x < 0) out = "-" + out;
    }
    for (char &ch : out)
        if (ch == '.') ch = gRadix;
    return out;
}

static double angleFactor() { return gAngle == 'D' ? M_PI / 180 : gAngle == 'G' ? M_PI / 200 : 1; }

static std::string toString(const Value &v)
{
    if (v.t == 'S') return v.s;
    if (v.t == 'B') return v.b ? "True" : "False";
    if (v.t == 'N') return formatReal(v.c.real());
    if (v.t == 'C') {
        if (gCoord == 'P') return formatReal(std::abs(v.c)) + "@" + formatReal(std::arg(v.c) / angleFactor());
        std::string im = formatReal(v.c.imag());
        return formatReal(v.c.real()) + (im[0] == '-' ? "" : "+") + im + "i";
    }
    throw fail(eTypeMismatch, "no value");
}

// ---------------------------------------------------------------------------------------------
// Variables, arrays, operators and contexts

struct Var {
    char t;                          // element type: 'N', 'C' or 'S'
    int rank = 0, dims[6] = {};      // rank 0: a single element
    std::vector<double> re, im;      // own storage, unless linked
    double *pre = nullptr, *pim = nullptr;
    std::vector<std::string> strs;
    int size = 0;                    // string length limit

    size_t count() const { size_t n = 1; for (int k = 0; k < rank; k++) n *= dims[k]; return n; }

    size_t offset(int n, const int *idx) const
    {
        if (n != rank) throw fail(eIndex, "rank " + std::to_string(rank));
        size_t off = 0;
        for (int k = 0; k < rank; k++) {
            int j = gInvertIndices ? rank - 1 - k : k; // inverted: the first index fastest
            if (idx[j] < 0 || idx[j] >= dims[j]) throw fail(eIndex, std::to_string(idx[j]));
            off = off * dims[j] + idx[j];
        }
        return off;
    }
};

struct Node;

struct Op {
    std::string name, sig;
    char ret;                        // result type
    int count;                       // number of parameters
    std::vector<char> types;         // declared type of each, 0 for any
    std::vector<std::string> names;  // parameter names of an expression operator
    Callback fn = nullptr;
    std::shared_ptr<Node> body;
};

struct Context {
    std::map<std::string, std::shared_ptr<Var>> vars;
    std::map<std::string, std::shared_ptr<Op>> ops;
};

static std::map<std::string, Context> gContexts; // the default context has the name ""
static std::string gCurrent;
static Context gCosmic;
static std::vector<std::shared_ptr<Var>> gVarHandles;

static Context &scopeContext(uint8_t scope) { return scope == 'C' ? gCosmic : gContexts[gCurrent]; }

static std::shared_ptr<Var> findVar(uint8_t scope, const std::string &name)
{
    Context &c = scopeContext(scope);
    auto it = c.vars.find(name);
    return it == c.vars.end() ? nullptr : it->second;
}

static std::shared_ptr<Op> findOp(uint8_t scope, const std::string &name)
{
    Context &c = scopeContext(scope);
    auto it = c.ops.find(name);
    return it == c.ops.end() ? nullptr : it->second;
}

static Var &needVar(uint8_t scope, const std::string &name, char type = 0)
{
    std::shared_ptr<Var> v = findVar(scope, name);
    if (!v) throw fail(eNoVariable, name);
    if (type && v->t != type) throw fail(eTypeMismatch, name);
    return *v;
}

// A new variable (an array when rank > 0) with its own storage, replacing any of that name.
static uint64_t createVar(uint8_t scope, const std::string &name, char type, int rank, const int *dims,
                          int size = 0)
{
    if (rank < 0 || rank > 6) throw fail(eIndex, "rank " + std::to_string(rank));
    auto v = std::make_shared<Var>();
    v->t = type;
    v->rank = rank;
    for (int k = 0; k < rank; k++) {
        if (dims[k] <= 0) throw fail(eIndex, "size " + std::to_string(dims[k]));
        v->dims[k] = dims[k];
    }
    if (type == 'S') {
        v->strs.assign(v->count(), "");
        v->size = size;
    } else {
        v->re.assign(v->count(), 0);
        v->im.assign(v->count(), 0);
        v->pre = v->re.data();
        v->pim = v->im.data();
    }
    scopeContext(scope).vars[name] = v;
    gVarHandles.push_back(v);
    return gVarHandles.size();
}

static Var &linkVar(uint8_t scope, const std::string &name, char type, double *re, double *im, int rank,
                    const int *dims)
{
    createVar(scope, name, type, rank, dims);
    Var &v = needVar(scope, name);
    v.pre = re;
    v.pim = im;
    return v;
}

// ---------------------------------------------------------------------------------------------
// Parsed expressions

enum Kind { kLiteral, kVariable, kParameter, kNegate, kBinary, kBuiltin, kCall };
enum Builtin { bSin, bCos, bTan, bSqrt, bAbs };
static const char *kBuiltins[] = { "sin", "cos", "tan", "sqrt", "abs" };

struct Node {
    Kind kind;
    char op = 0;                     // kBinary: + - * / ^ = # (<>) < > l (<=) g (>=)
    int index = 0;                   // kParameter: which one; kBuiltin: which function
    Value literal;
    std::shared_ptr<Var> var;
    std::shared_ptr<Op> fn;
    std::vector<std::shared_ptr<Node>> args;
};

static std::vector<std::shared_ptr<Node>> gExpressions; // handle - 1 is the index

class Parser {
public:
    Parser(const std::string &text, const std::vector<std::string> *params) : s(text), params(params) {}

    std::shared_ptr<Node> parse()
    {
        auto n = comparison();
        skip();
        if (p < s.size()) throw error();
        return n;
    }

private:
    const std::string s;
    const std::vector<std::string> *params;
    size_t p = 0;

    LzError error() { return fail(eSyntax, "at position " + std::to_string(p + 1)); }

    void skip() { while (p < s.size() && isspace((unsigned char)s[p])) p++; }

    bool accept(const char *token)
    {
        skip();
        size_t n = strlen(token);
        if (s.compare(p, n, token) != 0) return false;
        p += n;
        return true;
    }

    static std::shared_ptr<Node> make(Kind kind, char op, std::shared_ptr<Node> a, std::shared_ptr<Node> b = nullptr)
    {
        auto n = std::make_shared<Node>();
        n->kind = kind;
        n->op = op;
        n->args.push_back(a);
        if (b) n->args.push_back(b);
        return n;
    }

    std::shared_ptr<Node> comparison()
    {
        auto n = sum();
        static const char *tokens[] = { "<>", "<=", ">=", "=", "<", ">" };
        static const char codes[] = { '#', 'l', 'g', '=', '<', '>' };
        for (int i = 0; i < 6; i++)
            if (accept(tokens[i])) return make(kBinary, codes[i], n, sum());
        return n;
    }

    std::shared_ptr<Node> sum()
    {
        auto n = product();
        for (;;) {
            if (accept("+")) n = make(kBinary, '+', n, product());
            else if (accept("-")) n = make(kBinary, '-', n, product());
            else return n;
        }
    }

    std::shared_ptr<Node> product()
    {
        auto n = unary();
        for (;;) {
            if (accept("*")) n = make(kBinary, '*', n, unary());
            else if (accept("/")) n = make(kBinary, '/', n, unary());
            else return n;
        }
    }

    std::shared_ptr<Node> unary()
    {
        if (accept("-")) return make(kNegate, 0, unary());
        auto n = primary();
        if (accept("^")) return make(kBinary, '^', n, unary());
        return n;
    }

    std::shared_ptr<Node> primary()
    {
        skip();
        if (p >= s.size()) throw error();
        auto n = std::make_shared<Node>();
        n->kind = kLiteral;
        char ch = s[p];
        if (accept("(")) {
            n = comparison();
            if (!accept(")")) throw error();
        } else if (isdigit((unsigned char)ch) || (ch == gRadix && p + 1 < s.size() && isdigit((unsigned char)s[p + 1]))) {
            std::string text;
            for (; p < s.size() && (isdigit((unsigned char)s[p]) || s[p] == gRadix); p++) text += s[p] == gRadix ? '.' : s[p];
            if (p < s.size() && (s[p] == 'e' || s[p] == 'E')) {
                size_t q = p + 1;
                if (q < s.size() && (s[q] == '+' || s[q] == '-')) q++;
                if (q < s.size() && isdigit((unsigned char)s[q])) {
                    text += 'e' + s.substr(p + 1, q - p - 1);
                    for (p = q; p < s.size() && isdigit((unsigned char)s[p]); p++) text += s[p];
                }
            }
            char *end;
            double d = strtod(text.c_str(), &end);
            if (*end) throw error();
            n->literal = num(d);
        } else if (ch == gQuote) {
            size_t close = s.find(gQuote, p + 1);
            if (close == std::string::npos) throw error();
            n->literal = str(s.substr(p + 1, close - p - 1));
            p = close + 1;
        } else if (isalpha((unsigned char)ch) || ch == '_') {
            size_t start = p;
            while (p < s.size() && (isalnum((unsigned char)s[p]) || s[p] == '_')) p++;
            std::string name = s.substr(start, p - start);
            if (accept("(")) return call(name);
            if (name == "true" || name == "false") {
                n->literal = boolean(name == "true");
                return n;
            }
            for (size_t i = 0; params && i < params->size(); i++)
                if ((*params)[i] == name) {
                    n->kind = kParameter;
                    n->index = (int)i;
                    return n;
                }
            n->kind = kVariable;
            n->var = findVar('G', name);
            if (!n->var) n->var = findVar('C', name);
            if (!n->var) throw fail(eUnknownName, name);
        } else {
            throw error();
        }
        return n;
    }

    std::shared_ptr<Node> call(const std::string &name)
    {
        auto n = std::make_shared<Node>();
        if (!accept(")")) {
            do n->args.push_back(comparison()); while (accept(","));
            if (!accept(")")) throw error();
        }
        int count = 1;
        n->fn = findOp('G', name);
        if (!n->fn) n->fn = findOp('C', name);
        if (n->fn) {
            n->kind = kCall;
            count = n->fn->count;
        } else {
            n->kind = kBuiltin;
            for (n->index = 0; n->index < 5 && name != kBuiltins[n->index]; n->index++) {}
            if (n->index == 5) throw fail(eUnknownName, name);
        }
        if ((int)n->args.size() != count) throw fail(eArgCount, name);
        return n;
    }
};

// ---------------------------------------------------------------------------------------------
// Evaluation

struct CallRecord {
    int id;
    const Op *op;
    std::vector<Value> args;
    Value result;
};

static std::vector<CallRecord *> gCalls;
static int gNextCallID = 1;

static CallRecord &findCall(uint64_t id)
{
    for (CallRecord *c : gCalls)
        if ((uint64_t)c->id == id) return *c;
    throw fail(eNoVariable, "call " + std::to_string(id));
}

static Value convert(const Value &v, char type)
{
    switch (type) {
    case 'N': return num(toNumber(v));
    case 'C': return num(toComplex(v));
    case 'S': return str(toString(v));
    case 'B': return boolean(toBoolean(v));
    }
    return v;
}

static Value eval(const Node &n, const std::vector<Value> *frame);

static Value callOp(const Op &op, std::vector<Value> &args)
{
    for (size_t i = 0; i < args.size(); i++) {
        char want = op.types[i], have = args[i].t;
        if (want && want != have && !(want == 'C' && have == 'N')) throw fail(eArgType, op.name);
    }
    if (op.fn) {
        CallRecord record{ gNextCallID++, &op, args, Value() };
        gCalls.push_back(&record);
        int id = op.fn(record.id);
        gCalls.pop_back();
        if (id) throw fail(id);
        return convert(record.result, op.ret);
    }
    if (!op.body) throw fail(eNoBody, op.name);
    return convert(eval(*op.body, &args), op.ret);
}

static bool isReal(const Value &v) { return v.t == 'N'; }

static Value arithmetic(char op, const Value &l, const Value &r)
{
    cplx a = l.t == 'N' || l.t == 'C' ? l.c : throw fail(eTypeMismatch, std::string(1, op));
    cplx b = r.t == 'N' || r.t == 'C' ? r.c : throw fail(eTypeMismatch, std::string(1, op));
    switch (op) {
    case '+': return num(a + b);
    case '-': return num(a - b);
    case '*': return num(a * b);
    case '/':
        if (b == 0.0) throw fail(eDivZero);
        return num(a / b);
    }
    // '^'
    if (a == 0.0 && b.real() < 0) throw fail(eDivZero);
    if (isReal(l) && isReal(r)) {
        if (a.real() >= 0 || b.real() == std::floor(b.real())) return num(std::pow(a.real(), b.real()));
        if (!gAllowComplex) throw fail(eComplex);
    }
    return num(std::pow(a, b));
}

static Value compare(char op, const Value &l, const Value &r)
{
    int order;
    if (l.t == 'S' && r.t == 'S') order = l.s.compare(r.s);
    else if (l.t == 'B' && r.t == 'B') order = (int)l.b - (int)r.b;
    else if ((l.t == 'N' || l.t == 'C') && (r.t == 'N' || r.t == 'C')) {
        if (op != '=' && op != '#' && (l.t == 'C' || r.t == 'C')) throw fail(eTypeMismatch, "complex order");
        order = l.c == r.c ? 0 : l.c.real() < r.c.real() ? -1 : 1;
    } else throw fail(eTypeMismatch, "comparison");
    switch (op) {
    case '=': return boolean(order == 0);
    case '#': return boolean(order != 0);
    case '<': return boolean(order < 0);
    case '>': return boolean(order > 0);
    case 'l': return boolean(order <= 0);
    default: return boolean(order >= 0);
    }
}

static Value builtin(int which, const Value &v)
{
    if (v.t != 'N' && v.t != 'C') throw fail(eArgType, kBuiltins[which]);
    cplx x = v.c;
    bool real = isReal(v);
    switch (which) {
    case bSin: return num(real ? std::sin(x.real() * angleFactor()) : std::sin(x * angleFactor()));
    case bCos: return num(real ? std::cos(x.real() * angleFactor()) : std::cos(x * angleFactor()));
    case bTan: return num(real ? std::tan(x.real() * angleFactor()) : std::tan(x * angleFactor()));
    case bSqrt:
        if (real && x.real() >= 0) return num(std::sqrt(x.real()));
        if (real && !gAllowComplex) throw fail(eComplex);
        return num(std::sqrt(real ? cplx(x.real(), 0.0) : x));
    default: return num(std::abs(x));
    }
}

static Value eval(const Node &n, const std::vector<Value> *frame)
{
    switch (n.kind) {
    case kLiteral: return n.literal;
    case kParameter: return (*frame)[n.index];
    case kVariable: {
        const Var &v = *n.var;
        if (v.rank) throw fail(eIndex, "array without indices");
        if (v.t == 'S') return str(v.strs[0]);
        return num(cplx(*v.pre, v.t == 'C' ? *v.pim : 0));
    }
    case kNegate: return arithmetic('*', num(-1), eval(*n.args[0], frame));
    case kBinary: {
        Value l = eval(*n.args[0], frame), r = eval(*n.args[1], frame);
        return strchr("+-*/^", n.op) ? arithmetic(n.op, l, r) : compare(n.op, l, r);
    }
    case kBuiltin: return builtin(n.index, eval(*n.args[0], frame));
    case kCall: {
        std::vector<Value> args;
        for (auto &a : n.args) args.push_back(eval(*a, frame));
        return callOp(*n.fn, args);
    }
    }
    return Value();
}

// The outcome of the last evaluation, for the lzGetLast... calls.
static Value gLast;

// Evaluates a text, or else a handle, converted to type unless type is 0.
static Value evaluate(uint64_t h, const char *text, char type)
{
    gLast = guard([&] {
        std::shared_ptr<Node> tree;
        if (text) tree = Parser(text, nullptr).parse();
        else if (h > 0 && h <= gExpressions.size()) tree = gExpressions[h - 1];
        if (!tree) throw fail(eSyntax, "no such expression");
        return type ? convert(eval(*tree, nullptr), type) : eval(*tree, nullptr);
    }, Value());
    return gLast;
}

// ---------------------------------------------------------------------------------------------
// Start and settings

API uint8_t lzInitialize(const char *)
{
    gContexts.clear();
    gContexts[""];
    gCurrent = "";
    gCosmic = Context();
    gVarHandles.clear();
    gExpressions.clear();
    gDefinedErrors.clear();
    gLast = Value();
    gLastErrorID = 0;
    gLastErrorText.clear();
    gAllowComplex = false;
    gQuote = '"';
    gRadix = '.';
    gBooleanTrue = 1;
    gAngle = 'R';
    gCoord = 'R';
    gBase = 10;
    gInvertIndices = false;
    return 0;
}

API void lzSetAllowComplexResults(int32_t b) { gAllowComplex = b; }
API void lzSetAllowImpliedMult(int32_t) {}
API void lzSetQuoteMark(uint8_t code) { gQuote = code == '1' ? '\'' : '"'; }
API void lzSetRadixMark(uint8_t code) { gRadix = code == 'C' ? ',' : '.'; }
API void lzSetBooleanTrue(uint8_t code) { gBooleanTrue = code == 'N' ? -1 : 1; }
API uint8_t lzGetBooleanTrue() { return gBooleanTrue < 0 ? 'N' : 'C'; }
API void lzSetAngleUnit(uint8_t code) { gAngle = code; }
API void lzSetCoordinateFormat(uint8_t code) { gCoord = code; }
API void lzSetInvertArrayIndices(int32_t b) { gInvertIndices = b; }

API void lzSetOutputBase(uint8_t code)
{
    gBase = code == 'B' ? 2 : code == 'O' ? 8 : code == 'T' ? 12 : code == 'H' ? 16 : 10;
}

API void lzShowInfoBox() { printf("elzed.dll stand-in 1.0, unlicensed\n"); fflush(stdout); }

// ---------------------------------------------------------------------------------------------
// Errors

API int32_t lzGetLastErrorID() { return gLastErrorID; }
API char *lzGetLastErrorTextB() { return dup(gLastErrorText); }

API int32_t lzDefineError(uint8_t, int32_t id, const char *text)
{
    gDefinedErrors[id] = text;
    return 1;
}

// ---------------------------------------------------------------------------------------------
// Contexts

API uint8_t lzClearContext()
{
    gContexts[""] = Context();
    return 1;
}

API uint8_t lzCreatePrivateContext(const char *name)
{
    return guard([&] {
        if (gContexts.count(name)) throw fail(eExists, name);
        gContexts[name];
        return (uint8_t)1;
    }, (uint8_t)0);
}

API int32_t lzSetContext(const char *name, int32_t)
{
    return guardID([&] {
        if (!gContexts.count(name)) throw fail(eNoContext, name);
        gCurrent = name;
    });
}

API uint8_t lzDestroyPrivateContext(const char *name)
{
    return guard([&] {
        if (!*name || !gContexts.erase(name)) throw fail(eNoContext, name);
        if (gCurrent == name) gCurrent = "";
        return (uint8_t)1;
    }, (uint8_t)0);
}

// ---------------------------------------------------------------------------------------------
// Expressions

API uint64_t lzParseExp(const char *text)
{
    return guard([&] {
        gExpressions.push_back(Parser(text, nullptr).parse());
        return (uint64_t)gExpressions.size();
    }, (uint64_t)0);
}

API void lzDeleteExp(uint64_t h)
{
    if (h > 0 && h <= gExpressions.size()) gExpressions[h - 1] = nullptr;
}

API uint8_t lzEvalExpHndl(uint64_t h) { return evaluate(h, nullptr, 0).t; }
API double lzEvalExpHndlToNum(uint64_t h) { return evaluate(h, nullptr, 'N').c.real(); }
API char *lzEvalExpHndlToStrB(uint64_t h) { return dup(evaluate(h, nullptr, 'S').s); }
API uint8_t lzEvalExpHndlToBool(uint64_t h) { return evaluate(h, nullptr, 'B').b; }
API char *lzEvalExpStrToStrB(const char *text) { return dup(evaluate(0, text, 'S').s); }

API double lzEvalExpHndlToComp(uint64_t h, double *imag)
{
    cplx c = evaluate(h, nullptr, 'C').c;
    *imag = c.imag();
    return c.real();
}

API double lzEvalExpStrToComp(const char *text, double *imag)
{
    cplx c = evaluate(0, text, 'C').c;
    *imag = c.imag();
    return c.real();
}

static Value lastAs(char type)
{
    Value v;
    try { v = convert(gLast, type); } catch (const LzError &) {}
    return v;
}

API uint8_t lzGetLastResultType() { return gLast.t; }
API double lzGetLastNumResult() { return lastAs('N').c.real(); }
API double lzGetLastRealResult() { return lastAs('C').c.real(); }
API double lzGetLastImagResult() { return lastAs('C').c.imag(); }
API char *lzGetLastStrResultB() { return dup(lastAs('S').s); }
API uint8_t lzGetLastBoolResult() { return lastAs('B').b; }

// ---------------------------------------------------------------------------------------------
// Operators

static char typeCode(std::string word)
{
    if (word == "number") return 'N';
    if (word == "string") return 'S';
    if (word == "boolean") return 'B';
    if (word == "complex") return 'C';
    throw fail(eSyntax, "type " + word);
}

static std::string trim(const std::string &s)
{
    size_t a = s.find_first_not_of(" \t"), b = s.find_last_not_of(" \t");
    return a == std::string::npos ? "" : s.substr(a, b - a + 1);
}

static Op &defineOp(uint8_t scope, const char *name, const char *type, const char *ret, const char *parms,
                    const char *precedenceOp)
{
    if (strcmp(type, "prefix") != 0) throw fail(eOpType, type);
    auto op = std::make_shared<Op>();
    op->name = name;
    op->sig = parms;
    op->ret = typeCode(trim(ret));
    std::string list = trim(parms);
    if (!list.empty() && list.find_first_not_of("0123456789") == std::string::npos) {
        op->count = atoi(list.c_str());
        op->types.assign(op->count, 0);
        op->names.assign(op->count, "");
    } else {
        std::stringstream items(list);
        std::string item;
        while (!list.empty() && std::getline(items, item, ',')) {
            item = trim(item);
            size_t space = item.find(' ');
            op->types.push_back(typeCode(item.substr(0, space)));
            op->names.push_back(space == std::string::npos ? "" : trim(item.substr(space)));
        }
        op->count = (int)op->types.size();
    }
    std::string prec = precedenceOp;
    bool known = findOp('G', prec) || findOp('C', prec);
    for (const char *b : kBuiltins) known = known || prec == b;
    if (!known) throw fail(eUnknownName, prec);
    scopeContext(scope).ops[name] = op;
    return *op;
}

static void setBody(uint8_t scope, const char *name, const std::string &expression)
{
    std::shared_ptr<Op> op = findOp(scope, name);
    if (!op || op->fn) throw fail(eUnknownName, name);
    op->body = Parser(expression, &op->names).parse();
}

static std::string readFile(const char *path)
{
    std::ifstream in(path);
    if (!in) throw fail(eFile, path);
    std::stringstream text;
    text << in.rdbuf();
    return text.str();
}

API int32_t lzLinkCallbackOp(uint8_t scope, const char *name, const char *type, const char *ret,
                             const char *parms, const char *precedenceOp, Callback fn)
{
    return guardID([&] {
        defineOp(scope, name, type, ret, parms, precedenceOp).fn = fn;
    });
}

API int32_t lzDefineExpOp(uint8_t scope, const char *name, const char *type, const char *ret,
                          const char *parms, const char *precedenceOp, const char *expression)
{
    return guardID([&] {
        defineOp(scope, name, type, ret, parms, precedenceOp);
        if (*expression) setBody(scope, name, expression);
    });
}

API int32_t lzReadExpOp(uint8_t scope, const char *name, const char *type, const char *ret,
                        const char *parms, const char *precedenceOp, const char *path)
{
    return guardID([&] {
        defineOp(scope, name, type, ret, parms, precedenceOp);
        if (*path) setBody(scope, name, readFile(path));
    });
}

API int32_t lzDefineExpOpStr(uint8_t scope, const char *name, const char *expression)
{
    return guardID([&] { setBody(scope, name, expression); });
}

API int32_t lzReadExpOpStr(uint8_t scope, const char *name, const char *path)
{
    return guardID([&] { setBody(scope, name, readFile(path)); });
}

// What a callback operator reads of its call and how it gives its result.

static const Value &parm(uint64_t id, int32_t i)
{
    CallRecord &c = findCall(id);
    if (i < 0 || i >= (int)c.args.size()) throw fail(eIndex, "parameter " + std::to_string(i));
    return c.args[i];
}

API char *lzGetParmSigB(uint64_t id) { return dup(guard([&] { return findCall(id).op->sig; }, std::string())); }
API int32_t lzGetParmCount(uint64_t id) { return guard([&] { return (int32_t)findCall(id).args.size(); }, 0); }
API uint8_t lzGetParmType(uint64_t id, int32_t i) { return guard([&] { return (uint8_t)parm(id, i).t; }, (uint8_t)'X'); }
API double lzGetNumParm(uint64_t id, int32_t i) { return guard([&] { return toNumber(parm(id, i)); }, 0.0); }
API char *lzGetStrParmB(uint64_t id, int32_t i) { return dup(guard([&] { return toString(parm(id, i)); }, std::string())); }
API uint8_t lzGetBoolParm(uint64_t id, int32_t i) { return guard([&] { return (uint8_t)toBoolean(parm(id, i)); }, (uint8_t)0); }

static int32_t setResult(uint64_t id, const Value &v)
{
    return guardID([&] { findCall(id).result = v; });
}

API int32_t lzSetNumResult(uint64_t id, double d) { return setResult(id, num(d)); }
API int32_t lzSetStrResult(uint64_t id, const char *s) { return setResult(id, str(s)); }
API int32_t lzSetBoolResult(uint64_t id, uint8_t b) { return setResult(id, boolean(b != 0)); }

API uint8_t lzIsOp(uint8_t scope, const char *name) { return findOp(scope, name) != nullptr; }

// ---------------------------------------------------------------------------------------------
// Variables

API uint64_t lzCreateNumVar(uint8_t scope, const char *name, double d)
{
    return guard([&] {
        uint64_t h = createVar(scope, name, 'N', 0, nullptr);
        *gVarHandles[h - 1]->pre = d;
        return h;
    }, (uint64_t)0);
}

API uint8_t lzSetNumVarByHandle(uint64_t h, double d)
{
    return guard([&] {
        if (h == 0 || h > gVarHandles.size() || gVarHandles[h - 1]->t != 'N') throw fail(eNoVariable, "handle");
        *gVarHandles[h - 1]->pre = d;
        return (uint8_t)1;
    }, (uint8_t)0);
}

API uint8_t lzSetNumVar(uint8_t scope, const char *name, double d)
{
    return guard([&] {
        if (!findVar(scope, name)) createVar(scope, name, 'N', 0, nullptr);
        *needVar(scope, name, 'N').pre = d;
        return (uint8_t)1;
    }, (uint8_t)0);
}

API uint8_t lzSetComplexVar(uint8_t scope, const char *name, double re, double im)
{
    return guard([&] {
        if (!findVar(scope, name)) createVar(scope, name, 'C', 0, nullptr);
        Var &v = needVar(scope, name, 'C');
        *v.pre = re;
        *v.pim = im;
        return (uint8_t)1;
    }, (uint8_t)0);
}

API uint8_t lzSetRealVar(uint8_t scope, const char *name, double re)
{
    return guard([&] { *needVar(scope, name, 'C').pre = re; return (uint8_t)1; }, (uint8_t)0);
}

API uint8_t lzSetImagVar(uint8_t scope, const char *name, double im)
{
    return guard([&] { *needVar(scope, name, 'C').pim = im; return (uint8_t)1; }, (uint8_t)0);
}

API uint64_t lzCreateStrVar(uint8_t scope, const char *name, int32_t size)
{
    return guard([&] { return createVar(scope, name, 'S', 0, nullptr, size); }, (uint64_t)0);
}

API uint8_t lzSetStrVar(uint8_t scope, const char *name, const char *s)
{
    return guard([&] {
        Var &v = needVar(scope, name, 'S');
        v.strs[0] = std::string(s).substr(0, v.size);
        return (uint8_t)1;
    }, (uint8_t)0);
}

API uint8_t lzLinkStrVar(uint8_t scope, const char *name, const char *s, int32_t size)
{
    return guard([&] {
        createVar(scope, name, 'S', 0, nullptr, size);
        needVar(scope, name).strs[0] = std::string(s).substr(0, size);
        return (uint8_t)1;
    }, (uint8_t)0);
}

API double lzGetNumVarValue(uint8_t scope, const char *name)
{
    return guard([&] { return *needVar(scope, name, 'N').pre; }, 0.0);
}

API uint8_t lzGetComplexVarValue(uint8_t scope, const char *name, double *re, double *im)
{
    return guard([&] {
        Var &v = needVar(scope, name, 'C');
        *re = *v.pre;
        *im = *v.pim;
        return (uint8_t)1;
    }, (uint8_t)0);
}

API char *lzGetStrVarValueB(uint8_t scope, const char *name)
{
    return dup(guard([&] { return needVar(scope, name, 'S').strs[0]; }, std::string()));
}

API int32_t lzDeleteVar(uint8_t scope, const char *name)
{
    return guardID([&] {
        if (!scopeContext(scope).vars.erase(name)) throw fail(eNoVariable, name);
    });
}

API uint8_t lzLinkNumVar(uint8_t scope, const char *name, double *d)
{
    return guard([&] { linkVar(scope, name, 'N', d, nullptr, 0, nullptr); return (uint8_t)1; }, (uint8_t)0);
}

API uint8_t lzLinkComplexVar(uint8_t scope, const char *name, double *re, double *im)
{
    return guard([&] { linkVar(scope, name, 'C', re, im, 0, nullptr); return (uint8_t)1; }, (uint8_t)0);
}

API uint8_t lzIsVar(uint8_t scope, const char *name)
{
    return findVar(scope, name) || (scope == 'A' && findVar('C', name));
}

API uint8_t lzIsSymbol(uint8_t scope, const char *name) { return lzIsVar(scope, name) || lzIsOp(scope, name); }

API uint8_t lzGetVarType(uint8_t scope, const char *name)
{
    std::shared_ptr<Var> v = findVar(scope, name);
    return v ? v->t : 'X';
}

// ---------------------------------------------------------------------------------------------
// Arrays: the rank, then six index or size slots

#define DIMS int32_t n, int32_t d1, int32_t d2, int32_t d3, int32_t d4, int32_t d5, int32_t d6
#define DIM_LIST const int dims[6] = { d1, d2, d3, d4, d5, d6 }

API uint64_t lzCreateNumArray(uint8_t scope, const char *name, DIMS)
{
    DIM_LIST;
    return guard([&] { return createVar(scope, name, 'N', n, dims); }, (uint64_t)0);
}

API uint64_t lzCreateComplexArray(uint8_t scope, const char *name, DIMS)
{
    DIM_LIST;
    return guard([&] { return createVar(scope, name, 'C', n, dims); }, (uint64_t)0);
}

API uint64_t lzCreateStrArray(uint8_t scope, const char *name, int32_t size, DIMS)
{
    DIM_LIST;
    return guard([&] { return createVar(scope, name, 'S', n, dims, size); }, (uint64_t)0);
}

API uint8_t lzLinkNumArray(uint8_t scope, const char *name, double *first, DIMS)
{
    DIM_LIST;
    return guard([&] { linkVar(scope, name, 'N', first, nullptr, n, dims); return (uint8_t)1; }, (uint8_t)0);
}

API uint8_t lzLinkComplexArray(uint8_t scope, const char *name, double *re, double *im, DIMS)
{
    DIM_LIST;
    return guard([&] { linkVar(scope, name, 'C', re, im, n, dims); return (uint8_t)1; }, (uint8_t)0);
}

// Writes the parts given (a null part is left as it is) of one element.
static uint8_t setElement(uint8_t scope, const char *name, char type, const double *re, const double *im,
                          int32_t n, const int *idx)
{
    return guard([&] {
        Var &v = needVar(scope, name, type);
        size_t off = v.offset(n, idx);
        if (re) v.pre[off] = *re;
        if (im) v.pim[off] = *im;
        return (uint8_t)1;
    }, (uint8_t)0);
}

API uint8_t lzSetNumArrayElement(uint8_t scope, const char *name, double d, DIMS)
{
    DIM_LIST;
    return setElement(scope, name, 'N', &d, nullptr, n, dims);
}

API uint8_t lzSetComplexArrayElement(uint8_t scope, const char *name, double re, double im, DIMS)
{
    DIM_LIST;
    return setElement(scope, name, 'C', &re, &im, n, dims);
}

API uint8_t lzSetRealArrayElement(uint8_t scope, const char *name, double re, DIMS)
{
    DIM_LIST;
    return setElement(scope, name, 'C', &re, nullptr, n, dims);
}

API uint8_t lzSetImagArrayElement(uint8_t scope, const char *name, double im, DIMS)
{
    DIM_LIST;
    return setElement(scope, name, 'C', nullptr, &im, n, dims);
}

API double lzGetNumArrayElement(uint8_t scope, const char *name, DIMS)
{
    DIM_LIST;
    return guard([&] { Var &v = needVar(scope, name, 'N'); return v.pre[v.offset(n, dims)]; }, 0.0);
}

API uint8_t lzGetComplexArrayElement(uint8_t scope, const char *name, double *re, double *im, DIMS)
{
    DIM_LIST;
    return guard([&] {
        Var &v = needVar(scope, name, 'C');
        size_t off = v.offset(n, dims);
        *re = v.pre[off];
        *im = v.pim[off];
        return (uint8_t)1;
    }, (uint8_t)0);
}

API uint8_t lzSetStrArrayElement(uint8_t scope, const char *name, const char *s, DIMS)
{
    DIM_LIST;
    return guard([&] {
        Var &v = needVar(scope, name, 'S');
        v.strs[v.offset(n, dims)] = std::string(s).substr(0, v.size);
        return (uint8_t)1;
    }, (uint8_t)0);
}

API char *lzGetStrArrayElementB(uint8_t scope, const char *name, DIMS)
{
    DIM_LIST;
    return dup(guard([&] { Var &v = needVar(scope, name, 'S'); return v.strs[v.offset(n, dims)]; }, std::string()));
}
